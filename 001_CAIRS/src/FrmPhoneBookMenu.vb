' Builds the phone book menu tree. A shared settings function sets up the banner, icons, three
' custom action groups and four extra views, and stores the section and listing actions in shared
' fields that the other overrides read. The last loaded view decides which list key the tree
' controller loads, whether sections get a child band of listings, and which edit form a selected
' row opens. Custom action groups are dispatched by list action key to dedicated forms.
' RelatedActions groups the action classes used for security.
Option Explicit On
Imports CAIRS.UICore
Imports Infragistics.Win.UltraWinTree
Imports CAIRS.ControlUtilities.FormHelper
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Schema
Imports Unique.CAIRS.ObjectModel
Imports Unique.CAIRS.Common.Productivity.Interfaces
Imports Unique.CAIRS.Common.Interfaces
Imports Unique.CAIRS.Common.Actions.Interfaces
Imports CAIRS.ControlUtilities.DisplayControl
Imports Infragistics.Win.UltraWinGrid
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.Wpf.Management
Imports Unique.Utilities.Menu
Imports Unique.Utilities
Partial Public Class FrmPhoneBookMenu
    Inherits CAIRSMenuTreeForm

#Region " Private Members "
    ''' <summary>
    ''' Set in Settings during construction and shared across instances; the overrides read their
    ''' list keys.
    ''' </summary>
    Private Shared m_actionSection As Unique.CAIRS.Common.Actions.PhoneBookSection
    Private Shared m_actionDirectory As Unique.CAIRS.Common.Actions.PhoneBookListing

    Private WithEvents m_treeController As UniqueGridTreeController
    ''' <summary>
    ''' Band whose rows are listings: the child band in the Maintenance view, otherwise the primary
    ''' band; edit dispatch compares rows against it.
    ''' </summary>
    Private m_bandListings As ZenleMexBand

    ''' <summary>
    ''' Each view name is used as a list entry and as a key in SetViews_ViewKeyNotInTable and
    ''' CreateTreeController, so all three places must agree.
    ''' </summary>
    Private Const mc_ViewMaintenance As String = "Maintenance"
    Private Const mc_ViewNotInSection As String = "Unassigned"
    Private Const mc_ViewDetailed As String = "Detailed"
    Private Const mc_ViewDirectoryDifferences As String = "Directory Differences"
#End Region

#Region " Sub New "

    Public Sub New(e As NewCAIRSMenuFormEventArgs)
        ' Settings is evaluated before the base constructor runs, so the shared actions exist
        ' before any override reads them.
        MyBase.New(Settings, e)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub New()
        MyBase.New(Nothing, Nothing)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' This is called from base class which is why it is shared.
    ''' </summary>
    Private Shared Function Settings() As MenuListHelper

        m_actionSection = New Unique.CAIRS.Common.Actions.PhoneBookSection
        m_actionDirectory = New Unique.CAIRS.Common.Actions.PhoneBookListing()
        Dim mh As New MenuListHelper(m_actionDirectory)
        mh.BannerImage = My.Resources.Images.Directory_24

        mh.Caption = "Phone Book"

        ' The order in which images are added fixes their indexes: 0 is the add icon and 1 the
        ' delete icon, which the Delete and InsertBegin items use below.
        Dim bannerIcons As New Windows.Forms.ImageList
        bannerIcons.TransparentColor = Drawing.Color.Transparent
        bannerIcons.Images.Add("add", My.Resources.Images.Directory_16_Add)
        bannerIcons.Images.Add("delete", My.Resources.Images.Directory_16)
        bannerIcons.Images.Add("manageSectionList", My.Resources.Images.Org__Add_16)
        bannerIcons.Images.Add("manageSearch", My.Resources.Images.Subscriber_Search_16)
        mh.ImageList = bannerIcons
        mh.ActionItems.Delete.ImageIndex = 1
        mh.ActionItems.InsertBegin.ImageIndex = 0

        ' DoAction_ProcessActionGroup recognises this group by comparing its list action key with
        ' the section action's ListKey.
        Dim actionGroup As New UniqueActionSet(m_actionSection)
        actionGroup.CustomCaption = "Edit/Rearrange Phone Book"
        actionGroup.ImageForBanner = My.Resources.Images.org_24
        mh.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(actionGroup, 2))


        ' Groups built from a key string are recognised in DoAction_ProcessActionGroup by
        ' comparing against the same literal, so both must change together.
        actionGroup = New UniqueActionSet("PhoneBookListing.LIST.SearchByCriteria")
        actionGroup.CustomCaption = "Search Phone Book"
        actionGroup.ImageForBanner = My.Resources.Images.Subscriber_Search_24
        mh.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(actionGroup, 3))

        actionGroup = New UniqueActionSet("PhoneBookSearchFrequentListingTag.INSERT")
        actionGroup.CustomCaption = "Bulk Manage Search Tags"
        actionGroup.ImageForBanner = My.Resources.Images.Directory_24
        mh.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(actionGroup, 2))

        mh.ViewList.Add(mc_ViewMaintenance)
        mh.ViewList.Add(mc_ViewNotInSection)
        mh.ViewList.Add(mc_ViewDetailed)
        mh.ViewList.Add(mc_ViewDirectoryDifferences)
        Return mh
    End Function

    Protected Overrides Sub SetViews_ViewKeyNotInTable(viewKey As String, dataIsAvailable As Boolean)
        ' The four custom views fall through their empty cases to SetView with the view name as
        ' both arguments, e.g. "Detailed" gives SetView("Detailed", "Detailed"); any other key
        ' goes to the base and exits before SetView.
        Select Case viewKey
            Case mc_ViewMaintenance
            Case mc_ViewNotInSection
            Case mc_ViewDetailed
            Case mc_ViewDirectoryDifferences
            Case Else
                MyBase.SetViews_ViewKeyNotInTable(viewKey, dataIsAvailable)
                Exit Sub
        End Select
        SetView(viewKey, viewKey)
    End Sub

    Protected Overrides Sub DoViewGrouping(columnName As String)
        ' Rebuilds the whole form through InitForm instead of grouping by the given column.
        InitForm()
    End Sub

    Protected Overrides Function CreateTreeController(listActionKey As String) As UniqueGridTreeController
        Dim r As UniqueGridTreeController
        ' The key comes from the last loaded view, not from listActionKey. An empty or "Simple
        ' List" view loads compact listings, Maintenance loads sections, Unassigned loads listings
        ' without a section, Detailed loads full listings and Directory Differences uses its own
        ' key. Any other view throws.
        Select Case m_lastViewLoaded
            Case "", "Simple List"
                r = MyBase.CreateTreeController(m_actionDirectory.ListCompactKey)
            Case mc_ViewNotInSection
                r = MyBase.CreateTreeController(m_actionDirectory.ListNotAssignedToSectionKey)
            Case mc_ViewMaintenance
                r = MyBase.CreateTreeController(m_actionSection.ListKey)
            Case mc_ViewDetailed
                r = MyBase.CreateTreeController(m_actionDirectory.ListKey)

            Case mc_ViewDirectoryDifferences
                r = MyBase.CreateTreeController("PhoneBookListing.LIST.PhoneBookSwitchDirectoryDifference")
            Case Else
                Throw New ApplicationException("Unrecognized view.  Data cannot be loaded.")
        End Select
        r.UseSearchOnDemand = True ' Default to On Demand for these (default is false)
        Return r
    End Function

    Protected Overrides Sub CreateTreeControllerChildBands(treeController As UniqueGridTreeController)
        m_treeController = treeController
        MyBase.CreateTreeControllerChildBands(treeController)
        Select Case m_lastViewLoaded
            Case mc_ViewMaintenance
                ' In Maintenance the primary rows are sections, so listings sit beneath them as a
                ' child band searched by the parent row's GUID column.
                Dim actionset As UniqueActionSet = New UniqueActionSet("PhoneBookListing.LIST.BySection", Nothing, Nothing, Nothing, Nothing, "Listings")
                actionset.ListActionKey = "PhoneBookListing.LIST.BySection"
                m_bandListings = treeController.PrimaryBand.AddChildBand(actionset, False)
                m_bandListings.ParentRowSearchColumns.Add( _
                    New Unique.Utilities.UniqueModelStateItem("GUID"))
            Case Else
                ' In the other views the primary rows are already listings.
                m_bandListings = treeController.PrimaryBand
        End Select

    End Sub

    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(row As Infragistics.Win.UltraWinGrid.UltraGridRow)

        ' The basic view always uses base editing; elsewhere, a row in the listing band uses base
        ' editing and any other row opens the section edit form.
        Select Case m_lastViewLoaded
            Case mc_BasicViewKey
                MyBase.EditSelectedRecord_CreateAndShowEditForm(row)
            Case Else

                If row.Band Is m_bandListings.GridBand Then
                    MyBase.EditSelectedRecord_CreateAndShowEditForm(row)
                Else
                    Dim phonNumberForm As FrmPhoneBookSectionMain = New FrmPhoneBookSectionMain(AddressOf CallBack)
                    ' A section is opened by GUID when the primary key is one, otherwise by key
                    ' value together with its related model-state key.
                    If PrimaryKeyIsGuid Then
                        phonNumberForm.ShowForm(SelectedGuidInRow(row))
                    Else
                        phonNumberForm.ShowForm(SelectedPrimaryKeyValueInRow(row), PrimaryKeyRelatedModelStateKey)
                    End If
                End If
        End Select
    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmPhoneBookMain(AddressOf CallBack)
    End Function

    Protected Overrides Sub DoAction_ProcessActionGroup(actionSet As UniqueActionSet)
        If actionSet.ListActionKey = m_actionSection.ListKey Then
            Dim frm As FrmPhoneBookSectionListMain = New FrmPhoneBookSectionListMain(AddressOf CallBack)
            frm.ShowForm()
        ElseIf actionSet.ListActionKey = "PhoneBookListing.LIST.SearchByCriteria" Then
            Dim frm As New FrmPhoneBookSearchMain
            frm.ShowAddNewForm()
        ElseIf actionSet.ListActionKey = "PhoneBookSearchFrequentListingTag.INSERT" Then
            ' Checks permission first and returns without opening the bulk tag form if the action
            ' is not allowed.
            If Not UICore.PermissionHelper.ActionAllowed("PhoneBookSearchFrequentListingTag.INSERT", True) Then Exit Sub
            Dim frm As New FrmBulkPhoneSearchTagMain
            frm.ShowAddNewForm()

        Else
            MyBase.DoAction_ProcessActionGroup(actionSet)
        End If
    End Sub
#End Region
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        ' Builds a security group with the listing action as its main class and five related
        ' action classes, each under a display label.
        Dim actionGroup As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.PhoneBookListing())
        actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.PhoneBookSection, "Section")
        actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.DirectoryLinePhoneBookLookup, "Switch Directory")
        actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.PhoneBookSearchFrequentListingTag, "Switch Tag Management")
        actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.As5300PhoneBookLookup, "AS5300 Directory")
        actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.CiscoPhoneBookLookup, "Cicso Directory")
        Return actionGroup
    End Function

End Class
