' Builds the menu list for user records and filters which users it shows according to the selected
' view. The public constructor hands the settings from GetSettings to the base form, including the
' image list, a custom default-profile action group and five named views. On each tree load, the
' view held in m_lastViewLoaded selects both the list key (DoViewGrouping) and a one-item search
' group (LoadTreeData_AddModelStateKeys). Custom actions either open an Active Directory user list
' or load the default user profile setting. The basic display always restricts the list to users
' that are not disabled.
Option Strict On
Option Explicit On

Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.Utilities.Search
Imports Unique.Utilities.StringManip


Public Class FrmUserMenu

#Region "Construction"

    ''' <summary>
    ''' GetSettings is Shared because it runs as an argument to MyBase.New, before this instance
    ''' exists.
    ''' </summary>
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Only code inside this class can call this constructor, and it passes Nothing for both the
    ''' settings and the event args.
    ''' </summary>
    Private Sub New()
        MyBase.New(Nothing, Nothing)

        InitializeComponent()

    End Sub

    Private Shared Function GetSettings() As MenuListHelper
        Dim retVal As New MenuListHelper(New Unique.CAIRS.Common.Actions.Users)

        retVal.BannerImage = My.Resources.Images.User_24
        retVal.Caption = "Users"

        Dim imlistMenu As New ImageList
        imlistMenu.TransparentColor = System.Drawing.Color.Transparent
        imlistMenu.Images.Add("add", My.Resources.Images.Add16)
        imlistMenu.Images.Add("delete", My.Resources.Images.delete_16)

        retVal.ImageList = imlistMenu
        ' The indices follow the Images.Add order: 0 is "add" and 1 is "delete". Adding an image
        ' ahead of these would shift every icon.
        retVal.ActionItems.Insert.ImageIndex = 0
        retVal.ActionItems.InsertBegin.ImageIndex = 0
        retVal.ActionItems.Delete.ImageIndex = 1

        '***************************************************************************
        'Add custom menu options
        Dim cac As New ControlUtilities.Generic.UniqueActionSet(SpecialActionCaption.DefaultProfile, Nothing, Nothing, Nothing, Nothing, SpecialActionCaption.DefaultProfile)
        cac.ImageForBanner = My.Resources.Images.Profiles_24
        ' DoAction_ProcessActionGroup routes clicks on this group by matching its CustomCaption
        ' against SpecialActionCaption.DefaultProfile, so both places must use the same constant.
        retVal.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(cac, -1))

        retVal.IncludeSimpleView = True
        retVal.ShowAllViews = True
        ' These strings are the values that m_lastViewLoaded is compared against in DoViewGrouping
        ' and LoadTreeData_AddModelStateKeys.
        retVal.ViewList.Add(MenuView.UsersWithProfiles)
        retVal.ViewList.Add(MenuView.UsersWithSites)
        retVal.ViewList.Add(MenuView.UsersWithSitesAndProfiles)
        retVal.ViewList.Add(MenuView.NewUsers)
        retVal.ViewList.Add(MenuView.DisabledUsers)

        Return retVal
    End Function

    ''' <summary>
    ''' The security group is rooted at Users. It adds the profile association as a list-key basic
    ''' action and registers the Active Directory user action class.
    ''' </summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim actions As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.Users)

        actions.AddActionItemKey(New Unique.CAIRS.Common.Actions.Profiles, "User Profile Association", Unique.DTO.Table.ActionSecurity.ActionTypes.ListKey, Unique.DTO.Table.ActionSecurity.ActionInterfaceTypes.Basic_Actions)
        actions.AddActionClass(New Unique.CAIRS.Common.Actions.ADUser, "Active Directory")

        Return actions
    End Function


#End Region

    ''' <summary>
    ''' A list of the views available through this form
    ''' </summary>
    Private Class MenuView
        ''' <summary>
        ''' Each constant serves both as the view's display name and as its lookup key.
        ''' </summary>
        Public Const NewUsers As String = "New Users"
        Public Const DisabledUsers As String = "Disabled Users"
        Public Const UsersWithProfiles As String = "Users with Profiles"
        Public Const UsersWithSites As String = "Users with Sites"
        Public Const UsersWithSitesAndProfiles As String = "Users with Sites and Profiles"
    End Class

#Region "Action Keys and Lookups"

    Private Class SpecialActionCaption
        Public Const DefaultProfile As String = "Manage Default Profile for Automatic User Creation"
    End Class

    ''' <summary>
    ''' columnName is not read. For example, "Users with Sites" loads "Users.LIST.WithSite", while
    ''' New Users, Disabled Users and any unknown view share "Users.LIST" and differ only in their
    ''' search filter.
    ''' </summary>
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        Select Case m_lastViewLoaded
            Case MenuView.DisabledUsers : InitForm("Users.LIST")
            Case MenuView.UsersWithProfiles : InitForm("Users.LIST.WithProfile")
            Case MenuView.UsersWithSites : InitForm("Users.LIST.WithSite")
            Case MenuView.UsersWithSitesAndProfiles : InitForm("Users.LIST.WithSiteAndProfile")
            Case MenuView.NewUsers : InitForm("Users.LIST")
            Case Else : InitForm("Users.LIST")
        End Select
    End Sub

#End Region

#Region "Action Load and Execute"

    Protected Overrides Sub LoadTreeData_AddModelStateKeys(ByVal customSearch As System.Collections.Generic.List(Of Unique.Utilities.UniqueModelStateItem))
        MyBase.LoadTreeData_AddModelStateKeys(customSearch)

        ' Each branch adds exactly one item, so the And operator has no effect on how items
        ' combine here.
        Dim searchGroup As New Group(SearchOperator.And)
        With New Unique.CAIRS.Common.Schema.User
            Select Case m_lastViewLoaded
                Case MenuView.NewUsers
                    ' This filters only on New_Unauthorized_User = True, so a new user who is also
                    ' disabled still appears in this view.
                    searchGroup.Items.Add(New Search.Item(.Fn(Unique.CAIRS.Common.Schema.User.Fields.New_Unauthorized_User, False), "=", True, DbType.Boolean, "", SimpleSqlFunctionType.None))
                Case MenuView.DisabledUsers
                    ' This shows only rows where Disabled = True.
                    searchGroup.Items.Add(New Search.Item(.Fn(Unique.CAIRS.Common.Schema.User.Fields.Disabled, False), "=", True, DbType.Boolean, "", SimpleSqlFunctionType.None))
                Case MenuView.UsersWithSites
                    ' The sites and profiles views use the same Disabled = False filter as the
                    ' default branch and differ only in the list key chosen by DoViewGrouping.
                    searchGroup.Items.Add(New Search.Item(.Fn(Unique.CAIRS.Common.Schema.User.Fields.Disabled, False), "=", False, DbType.Boolean, "", SimpleSqlFunctionType.None))
                Case MenuView.UsersWithProfiles
                    searchGroup.Items.Add(New Search.Item(.Fn(Unique.CAIRS.Common.Schema.User.Fields.Disabled, False), "=", False, DbType.Boolean, "", SimpleSqlFunctionType.None))
                Case MenuView.UsersWithSitesAndProfiles
                    searchGroup.Items.Add(New Search.Item(.Fn(Unique.CAIRS.Common.Schema.User.Fields.Disabled, False), "=", False, DbType.Boolean, "", SimpleSqlFunctionType.None))
                Case Else
                    searchGroup.Items.Add(New Search.Item(.Fn(Unique.CAIRS.Common.Schema.User.Fields.Disabled, False), "=", False, DbType.Boolean, "", SimpleSqlFunctionType.None))
            End Select
        End With

        ' AddDisabledSearch adds a search group under this same key.
        customSearch.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", searchGroup))
    End Sub

    ''' <summary>
    ''' The key must match the one registered by SetDefaultActions; any other key falls through to
    ''' the base handling.
    ''' </summary>
    Protected Overrides Sub DoAction_ManageCustomActionKey(ByVal actionKey As String)
        Select Case actionKey
            Case "Users.INSERT.FromActiveDirectory"
                AddUserFromAD()
            Case Else
                MyBase.DoAction_ManageCustomActionKey(actionKey)
        End Select

    End Sub

    Protected Overrides Sub DoAction_ProcessActionGroup(ByVal actionSet As ControlUtilities.Generic.UniqueActionSet)
        'This should only change based on action being performed
        Select Case StringManip.ObjectToString(actionSet.CustomCaption)
            ' The setting loads asynchronously, and this method returns without waiting for it.
            Case SpecialActionCaption.DefaultProfile : SystemGUIDSettingManager.LoadAsync("DefaultUserProfile")
            Case Else : MyBase.DoAction_ProcessActionGroup(actionSet)
        End Select
    End Sub

    Private Sub AddUserFromAD()
        ' Passing this form's CallBack lets results from the Active Directory list return through
        ' the same path the edit form uses.
        Dim frmUserFromAD As New Frm_SettingsADUserList(New FrmGenericEditMain.Callback(AddressOf CallBack))
        frmUserFromAD.Show()
    End Sub

#End Region

#Region "Main form overrides"
    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The delete delegate lets the edit form run this menu's ExecuteDeleteRecord.
        Return New FrmUserMain(New FrmGenericEditMain.Callback(AddressOf CallBack), DisplayOptionForForm, New FrmGenericEditDetails.DeleteRecordDelegate(AddressOf ExecuteDeleteRecord))
    End Function

    Public Overrides Sub SetDefaultActions()
        MyBase.SetDefaultActions()
        ' This reuses InsertBegin's image index, which is 0 (the add icon).
        SetAction("Users.INSERT.FromActiveDirectory", True, m_Settings.ActionItems.InsertBegin.ImageIndex, "Add User from Active Directory")
    End Sub

    Private Sub AddDisabledSearch(ByVal customSearch As List(Of UniqueModelStateItem))
        Dim searchGroup As New Group(SearchOperator.And)
        ' The field is named by a literal string rather than through the User schema's Fn, so the
        ' resulting search item is Disabled = False.
        Dim fieldName$ = "Disabled"
        Dim baseEnabledVal As Boolean = False
        searchGroup.AddItemToSearch(New Search.Item(fieldName, "=", baseEnabledVal, DbType.Boolean, "", SimpleSqlFunctionType.None))
        customSearch.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", searchGroup))

    End Sub

    ''' <summary>
    ''' The basic display therefore lists only users that are not disabled, whatever view was
    ''' chosen.
    ''' </summary>
    Protected Overrides Sub AddCriteriaForBasicDisplay(ByVal lstParam As List(Of UniqueModelStateItem))
        AddDisabledSearch(lstParam)
    End Sub

#End Region

End Class
