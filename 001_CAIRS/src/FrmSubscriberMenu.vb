' A subscriber menu form built on the summary-tree menu base. The shared GetSettings builds the
' images, two custom actions and the view list, and passes them to the base constructor. When the
' user picks a view, DoViewGrouping maps its name to a list action key. After that, most overrides
' switch on the base field m_lastViewLoaded: the Rank, Publishing Option, Site and Organization
' views defer to the base grouping and summary logic, and the other views stay flat lists.
' AddDisabledSearch filters the shown rows on the Disabled column, and editing goes through
' FrmSubscriberMain.
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.Utilities.Search

Imports GroupingBaseClass = CAIRS.CAIRSMenuSummaryTreeForm
Imports GroupingViews = Unique.CAIRS.Common.Schema.SubscriberMain

Imports CAIRS.CAIRSMenuListForm
Imports Unique.CAIRS.Common.Schema.View

Public Class FrmSubscriberMenu
    Inherits CAIRSMenuSummaryTreeForm

    ''' <summary>
    ''' DoAction_ProcessActionGroup matches an action set's CustomCaption against these captions, so
    ''' each text is both what the user sees and the key that routes the action.
    ''' </summary>
    Private Class SpecialActionCaption
        Public Const DefaultProfile As String = "Manage Default Profile for Automatic Subscriber Creation"
        Public Const DefaultSite As String = "Manage Default Site for Automatic Subscriber Creation"

    End Class

#Region "Views"

    ''' <summary>
    ''' Each constant is both the name shown in the view list and the key that the Select Case
    ''' blocks below compare against, so renaming one changes both.
    ''' </summary>
    Private Const mc_AuthorizationCodes As String = "Authorization Codes"
    Private Const mc_ViewOfficial As String = "Official Accounts"
    Private Const mc_ViewUnOfficial As String = "Unofficial Accounts"

    Private Const mc_ViewUnofficialDetail As String = "Unofficial Detail"
    Private Const mc_ViewAccountCurrent As String = "Account Current"
    Private Const mc_ViewByRank As String = "Rank"
    Private Const mc_ViewBySite As String = "Site"
    Private Const mc_ViewByPublish As String = "Publishing Option"
    Private Const mc_ViewByOrganization As String = "Organization"
    Private Const mc_ViewTCOGroup As String = "TCO Groups"
    Private Const mc_ViewNotes As String = "Subscriber Notes"
    Private Const mc_SpAccessRequest As String = "Requesting SP Access"
    Private Const mc_ViewDisabled As String = "Disabled Subscribers"

#End Region

    Private m_lastView As String

    ''' <summary>
    ''' This is Shared because the constructor calls it inside MyBase.New, before any instance
    ''' member can be used.
    ''' </summary>
    Public Overloads Shared Function GetSettings() As MenuListHelper
        Dim mlh As New MenuListHelper(New Subscribers)
#Region "command treeview values"
        mlh.BannerImage = My.Resources.Images.Subscriber_Listings_16

        mlh.Caption = "Subscribers"

        ' make a new image list that will hold all the images
        Dim il As New ImageList
        il.TransparentColor = Drawing.Color.Transparent
        ' Images are indexed by the order they are added: add=0, delete=1, select=2,
        ' ManageNoteCategory=3, ManageDefaultProfile=4, ManageDefaultSite=5.
        il.Images.Add("add", My.Resources.Images.Subscriber_Add_16)
        il.Images.Add("delete", My.Resources.Images.Subscriber_Delete_16)
        il.Images.Add("select", My.Resources.Images.Subscriber_Search_16)
        il.Images.Add("ManageNoteCategory", My.Resources.Images.Notepad_32)
        il.Images.Add("ManageDefaultProfile", My.Resources.Images.Default_Profile_24)
        il.Images.Add("ManageDefaultSite", My.Resources.Images.Default_Site_24)

        mlh.ImageList = il

        ' Set each of the image indexes into the menu.

        mlh.ActionItems.Delete.ImageIndex = 1
        ' These indexes refer to the insertion order above, so 0 is the "add" image and 1 is the
        ' "delete" image.
        mlh.ActionItems.InsertBegin.ImageIndex = 0
        mlh.ActionItems.SelectRecord.ImageIndex = 2

#End Region

        ' The same caption constant goes in as the first and last arguments, and
        ' DoAction_ProcessActionGroup compares CustomCaption with that constant.
        Dim actSetDefaultProfile As New UniqueActionSet(SpecialActionCaption.DefaultProfile, Nothing, Nothing, Nothing, Nothing, SpecialActionCaption.DefaultProfile)
        actSetDefaultProfile.ImageForBanner = My.Resources.Images.Default_Profile_24
        ' The 4 here and the 5 below line up with the positions of the ManageDefaultProfile and
        ' ManageDefaultSite images.
        mlh.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(actSetDefaultProfile, 4))

        Dim actSetDefaultSite As New UniqueActionSet(SpecialActionCaption.DefaultSite, Nothing, Nothing, Nothing, Nothing, SpecialActionCaption.DefaultSite)
        actSetDefaultSite.ImageForBanner = My.Resources.Images.Default_Site_24
        mlh.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(actSetDefaultSite, 5))


        ' Every name added here must match a case in DoViewGrouping, or the choice falls through
        ' to the base class.
        mlh.ViewList.Add(mc_SpAccessRequest)
        mlh.ViewList.Add(mc_ViewByRank)
        mlh.ViewList.Add(mc_ViewByPublish)
        mlh.ViewList.Add(mc_ViewBySite)
        mlh.ViewList.Add(mc_ViewByOrganization)
        mlh.ViewList.Add(mc_AuthorizationCodes)
        mlh.ViewList.Add(mc_ViewOfficial)
        mlh.ViewList.Add(mc_ViewUnOfficial)
        mlh.ViewList.Add(mc_ViewUnofficialDetail)
        mlh.ViewList.Add(mc_ViewAccountCurrent)
        mlh.ViewList.Add(mc_ViewTCOGroup)
        mlh.ViewList.Add(mc_ViewNotes)
        mlh.ViewList.Add(mc_ViewDisabled)

        Return mlh
    End Function


    ''' <summary>
    ''' GetSettings runs before InitializeComponent, so the base already holds the menu settings
    ''' when the designer controls are created.
    ''' </summary>
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings, e)
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' ObjectToString turns CustomCaption into a string for the comparison. Each special caption
    ''' loads one named system GUID setting asynchronously, and any other action set goes to the
    ''' base.
    ''' </summary>
    Protected Overrides Sub DoAction_ProcessActionGroup(ByVal actionSet As UniqueActionSet)
        Select Case StringManip.ObjectToString(actionSet.CustomCaption)


            Case SpecialActionCaption.DefaultProfile
                SystemGUIDSettingManager.LoadAsync("DefaultSubscriberProfile")

            Case SpecialActionCaption.DefaultSite
                SystemGUIDSettingManager.LoadAsync("DefaultSubscriberSite")

            Case Else
                MyBase.DoAction_ProcessActionGroup(actionSet)
        End Select
    End Sub

    ''' <summary>
    ''' For these five keys, a view named after the key itself is set. Any other missing key is left
    ''' to the base.
    ''' </summary>
    Protected Overrides Sub SetViews_ViewKeyNotInTable(ByVal viewKey As System.String, ByVal dataIsAvailable As Boolean)
        Select Case viewKey
            Case mc_AuthorizationCodes, mc_ViewOfficial, mc_ViewUnOfficial, _
                mc_ViewUnofficialDetail, mc_ViewAccountCurrent

                SetView(viewKey, viewKey)
            Case Else
                MyBase.SetViews_ViewKeyNotInTable(viewKey, dataIsAvailable)
        End Select
    End Sub

    ''' <summary>
    ''' Rank, Publishing Option, Site and Organization share the plain subscriber list key. For
    ''' example, Rank loads "Subscribers.LIST" here, and CreateTreeController_DetermineListAction
    ''' then swaps in the summary key for it.
    ''' </summary>
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        Select Case columnName
            Case mc_SpAccessRequest
                InitForm("Subscribers.LIST.SpAccessRequest")
            Case SimpleListKey, mc_ViewByRank, mc_ViewByPublish, mc_ViewBySite, mc_ViewByOrganization, mc_ViewDisabled
                InitForm("Subscribers.LIST")


            Case mc_AuthorizationCodes
                InitForm("AuthorizationCodes.LIST.AuthToSubscriber")

            Case mc_ViewOfficial
                InitForm("Subscribers.LIST.Official")

            Case mc_ViewUnOfficial
                InitForm("Subscribers.LIST.Unofficial")

            Case mc_ViewUnofficialDetail
                InitForm("Subscribers.LIST.ListUnofficialDetail")

            Case mc_ViewTCOGroup
                InitForm("TCOMain.LIST.ListTCOGroupInfoOnly")

            Case mc_ViewNotes
                InitForm("Subscribers.LIST.Notes")

            Case mc_ViewAccountCurrent
                InitForm("Subscribers.LIST.ListAccountCurrent")
            Case Else
                MyBase.DoViewGrouping(columnName)
        End Select
    End Sub

    ''' <summary>
    ''' The TCO Groups view is loaded from the TCOMain list rather than the subscriber list, so
    ''' editing is refused while it is the current view.
    ''' </summary>
    Protected Overrides Sub EditSelectedRecord()
        If _
            Me.m_lastViewLoaded = mc_ViewTCOGroup Then
            DisplayMessage.ShowMessage("This record is read-only.", MsgBoxStyle.Information)
        Else
            MyBase.EditSelectedRecord()
        End If

    End Sub


    ''' <summary>
    ''' Example: after the Site view loads, any key passed in is replaced with
    ''' "Subscribers.LIST.Summary". After Official Accounts, the key is returned unchanged.
    ''' </summary>
    Protected Overrides Function CreateTreeController_DetermineListAction(ByVal listActionKey As String) As String
        Select Case m_lastViewLoaded
            Case mc_ViewByRank, mc_ViewByPublish, mc_ViewBySite, mc_ViewByOrganization
                Return "Subscribers.LIST.Summary"
            Case Else
                Return listActionKey
        End Select
    End Function


    ''' <summary>
    ''' The base keys are added first, and the Disabled filter is appended after them. String.Empty
    ''' covers the case where no view has been loaded yet, which is treated like the simple list and
    ''' hides disabled subscribers.
    ''' </summary>
    Protected Overrides Sub LoadTreeData_AddModelStateKeys(ByVal customSearch As List(Of UniqueModelStateItem))
        MyBase.LoadTreeData_AddModelStateKeys(customSearch)
        Select Case m_lastViewLoaded
            Case String.Empty, SimpleListKey, mc_ViewByRank, mc_ViewByPublish, mc_ViewBySite, mc_ViewByOrganization, _
                mc_ViewOfficial, mc_ViewUnOfficial, mc_ViewUnofficialDetail, mc_ViewNotes

                AddDisabledSearch(customSearch, False)

            ' This is the only view that shows disabled subscribers instead of hiding them.
            Case mc_ViewDisabled
                AddDisabledSearch(customSearch, True)
            ' Authorization Codes, Account Current, TCO Groups and the SP access view get no
            ' Disabled filter.
            Case Else
                'Note we never modify anything for MC_SPACCESS Search
        End Select

    End Sub

    ''' <summary>
    ''' The filter is wrapped in an AND group and added under the constant key
    ''' "SearchController_SearchGroup". When isDisabled is True, it is a plain equality item. When
    ''' it is False, the group comes from Group.NewNullOrValueEqualGroup with False, instead of a
    ''' plain equality item.
    ''' </summary>
    Private Sub AddDisabledSearch(ByVal customSearch As List(Of UniqueModelStateItem), ByVal isDisabled As Boolean)

        Dim grp As New Group(SearchOperator.AND)
        Dim colName As String = Schema.SubscriberMain.Fields.Disabled.ToString

        If isDisabled Then

            grp.AddItemToSearch(New Item(colName, "=", True, DbType.Boolean))
        Else
            grp.AddGroupToSearch(Group.NewNullOrValueEqualGroup(colName, isDisabled, DbType.Boolean))
        End If


        customSearch.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", grp))
    End Sub


    ''' <summary>
    ''' This list of four views is repeated in the summary-related overrides below, so adding a
    ''' grouping view means updating each of them.
    ''' </summary>
    Protected Overrides Function IsViewASummary(ByVal viewName As String) As Boolean
        Select Case viewName
            Case mc_ViewByRank, mc_ViewByPublish, mc_ViewBySite, mc_ViewByOrganization
                Return True
            Case Else
                Return False
        End Select
    End Function


    ''' <summary>
    ''' Search on demand is turned on for every view. Child bands are created only for summary
    ''' views. When a child band exists, the same model state keys, including the Disabled filter,
    ''' go to the first child band's ParentRowSearchColumns, so child rows are filtered like the
    ''' parent rows.
    ''' </summary>
    Protected Overrides Sub CreateTreeControllerChildBands(ByVal treeController As UniqueGridTreeController)
        treeController.UseSearchOnDemand = True

        If Me.IsViewASummary(Me.m_lastViewLoaded) Then
            MyBase.CreateTreeControllerChildBands(treeController)
        End If
        If treeController.PrimaryBand.HasChildBand Then
            Dim db As ZenleMexBand = treeController.PrimaryBand.ChildBandList.Item(0)
            Me.LoadTreeData_AddModelStateKeys(db.ParentRowSearchColumns)
        End If


    End Sub

    ''' <summary>
    ''' Each grouping view groups by a description column of SubscriberMainView. For example, Site
    ''' groups by SiteDescription.
    ''' </summary>
    Public Overrides Function ViewGroupRelatedColumn(ByVal viewGroupName As String) As String
        Select Case viewGroupName
            Case mc_ViewByRank
                Return (Schema.View.SubscriberMainView.Fields.SubscriberRankDescription).ToString
            Case mc_ViewByPublish
                Return (Schema.View.SubscriberMainView.Fields.PublishingOptionDescription).ToString
            Case mc_ViewBySite
                Return (Schema.View.SubscriberMainView.Fields.SiteDescription).ToString
            Case mc_ViewByOrganization
                Return (Schema.View.SubscriberMainView.Fields.OrgDescription).ToString

            Case Else
                Return MyBase.ViewGroupRelatedColumn(viewGroupName)
        End Select
    End Function

    ''' <summary>
    ''' The base post-load step runs only for summary views. The search control is re-initialized
    ''' against the current tree controller after every load.
    ''' </summary>
    Protected Overrides Sub AfterTreeDataLoaded()

        Select Case Me.m_lastViewLoaded
            Case mc_ViewByRank, mc_ViewByPublish, _
                mc_ViewBySite, mc_ViewByOrganization
                MyBase.AfterTreeDataLoaded()
            Case Else
        End Select
        GridSearchControl1.InitControl(Me.TreeControllerForForm, True)
    End Sub

    ''' <summary>
    ''' A group-by field key is added only for the four summary views. Flat lists get no grouping
    ''' key.
    ''' </summary>
    Public Overrides Sub LoadTreeData_AddGroupByFieldKey(ByVal customSearch As System.Collections.Generic.List(Of UniqueModelStateItem))
        Select Case Me.m_lastViewLoaded
            Case mc_ViewByRank, mc_ViewByPublish, _
                mc_ViewBySite, mc_ViewByOrganization

                MyBase.LoadTreeData_AddGroupByFieldKey(customSearch)

            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' The edit form reports back through CallBack and deletes through ExecuteDeleteRecord, so both
    ''' stay with this menu.
    ''' </summary>
    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmSubscriberMain(New FrmGenericEditMain.Callback(AddressOf Me.CallBack), DisplayOptionForForm, AddressOf Me.ExecuteDeleteRecord)
    End Function

    ''' <summary>
    ''' Shadows hides the base shared method, so this menu's security actions are exactly those of
    ''' FrmSubscriberMain.
    ''' </summary>
    Public Shared Shadows Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim ActionSet As ActionSecurityGroup = FrmSubscriberMain.RelatedActions()
        Return ActionSet
    End Function

    ''' <summary>
    ''' Only the Active Directory insert key is handled here. Every other key goes to the base.
    ''' </summary>
    Protected Overrides Sub DoAction_ManageCustomActionKey(ByVal actionKey As String)
        Select Case actionKey
            Case "Subscribers.INSERT.AddFromADD"
                AddSubFromAD()
            Case Else
                MyBase.DoAction_ManageCustomActionKey(actionKey)
        End Select
    End Sub
    Private Sub AddSubFromAD()
        ' The list form is shown non-modally and reports back through the same CallBack that the
        ' edit form uses.
        Dim frm As New Frm_SettingsADSubList(New FrmGenericEditMain.Callback(AddressOf CallBack))
        frm.Show()
    End Sub

    Public Overrides Sub SetDefaultActions()
        MyBase.SetDefaultActions()
        ' The action is registered after the base defaults and reuses the InsertBegin image index,
        ' which is 0, the "add" image.
        Me.SetAction("Subscribers.INSERT.AddFromADD", True, m_Settings.ActionItems.InsertBegin.ImageIndex, "Add Subscriber from Active Directory")
    End Sub

    ''' <summary>
    ''' A new SubscriberMain schema object is returned on every read.
    ''' </summary>
    Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata() As Schema.IClsDatabaseSchema
        Get
            Return New Schema.SubscriberMain
        End Get
    End Property

    ''' <summary>
    ''' The basic display always hides disabled subscribers, using the same filter as the default
    ''' views.
    ''' </summary>
    Protected Overrides Sub AddCriteriaForBasicDisplay(ByVal lstParam As System.Collections.Generic.List(Of Unique.Utilities.UniqueModelStateItem))
        Me.AddDisabledSearch(lstParam, False)
    End Sub

End Class
