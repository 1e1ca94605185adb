' Builds the menu tree for user certificates. GetSettings describes the banner, the delete image,
' a custom Default Profile action and five named views, and the constructor hands these settings
' to the CAIRSMenuTreeForm base. The overrides hook into the base form: DoViewGrouping picks a
' stored layout name for the last loaded view, LoadTreeData_AddModelStateKeys adds a status filter
' for that view, and AddCriteriaForBasicDisplay supplies the search for the basic display. Records
' open in FrmUserCertificateMain through CreateNewEditForm, which passes this menu's callback and
' delete handler.
Imports Unique.Cairs
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions
Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.TreeExpansionManager
Imports Unique.CAIRS.DAO
Imports CAIRS.ControlUtilities.UltraToolbar
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.Wpf.CustomizableListDisplay

Partial Public Class FrmUserCertificateMenu
    Inherits CAIRSMenuTreeForm

#Region "Constants and Keys"
    ''' <summary>
    ''' View captions double as keys: GetSettings lists them, and DoViewGrouping and
    ''' LoadTreeData_AddModelStateKeys compare m_lastViewLoaded against them.
    ''' </summary>
    Private Class MenuView
        Public Const NewUsers As String = "New Users"
        ''' <summary>
        ''' The constant is named DisabledUsers, but its caption and its filter both refer to
        ''' revoked certificates.
        ''' </summary>
        Public Const DisabledUsers As String = "Revoked Users"
        Public Const UsersWithProfiles As String = "Users with Profiles"
        Public Const UsersWithSites As String = "Users with Sites"
        Public Const UsersWithSitesAndProfiles As String = "Users with Sites and Profiles"
    End Class

    Private Class SpecialActionCaption
        ''' <summary>
        ''' This caption is both the action's label and the value DoAction_ProcessActionGroup
        ''' matches on.
        ''' </summary>
        Public Const DefaultProfile As String = "Manage Default Profile for Automatic User Creation"
    End Class

#End Region

    Public Shared Function GetSettings() As CAIRSMenuListForm.MenuListHelper
        Dim settings As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.UserCertificate)

        settings.BannerImage = My.Resources.Images.User_24
        settings.Caption = "User Certificate"

        Dim smallImageList As New System.Windows.Forms.ImageList
        smallImageList.TransparentColor = System.Drawing.Color.Transparent
        smallImageList.Images.Add("delete", My.Resources.Images.delete_16)
        settings.ImageList = smallImageList
        ' Index 0 is the delete image, the only image added to the list above.
        settings.ActionItems.Delete.ImageIndex = 0

        ' Built from the caption with every other argument Nothing; DoAction_ProcessActionGroup
        ' recognises it by that caption.
        Dim defaultProfile As New ControlUtilities.Generic.UniqueActionSet(SpecialActionCaption.DefaultProfile, Nothing, Nothing, Nothing, Nothing, SpecialActionCaption.DefaultProfile)
        defaultProfile.ImageForBanner = My.Resources.Images.Profiles_24
        settings.ActionItems.CustomActionGroups.Add(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(defaultProfile, -1))


        settings.IncludeSimpleView = True
        settings.ShowAllViews = True
        settings.ViewList.Add(MenuView.UsersWithProfiles)
        settings.ViewList.Add(MenuView.UsersWithSites)
        settings.ViewList.Add(MenuView.UsersWithSitesAndProfiles)
        settings.ViewList.Add(MenuView.NewUsers)
        settings.ViewList.Add(MenuView.DisabledUsers)

        Return settings
    End Function

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Protected Overrides Sub DoAction_ProcessActionGroup(actionSet As ControlUtilities.Generic.UniqueActionSet)

        ' Only the Default Profile caption is handled here; any other action group goes to the
        ' base implementation.
        Dim actionName As String = StringManip.ObjectToString(actionSet.CustomCaption)
        Select Case actionName
            Case SpecialActionCaption.DefaultProfile
                ' Loads the system GUID setting named DefaultUserProfile asynchronously.
                SystemGUIDSettingManager.LoadAsync("DefaultUserProfile")
            Case Else
                MyBase.DoAction_ProcessActionGroup(actionSet)
        End Select

    End Sub

    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        ' The cases repeat the MenuView captions as literals, so renaming a view means changing
        ' both places; views with no stored layout, such as New Users and Revoked Users, use the
        ' default InitForm.
        Select Case Me.m_lastViewLoaded
            Case "Users with Profiles"
                InitForm("UserCertificate.LIST.WithProfile")
            Case "Users with Sites"
                InitForm("UserCertificate.LIST.WithSite")
            Case "Users with Sites and Profiles"
                InitForm("UserCertificate.LIST.WithSiteAndProfile")
            Case Else
                InitForm()
        End Select
    End Sub

    ''' <summary>
    ''' LoadTreeData
    ''' </summary>
    ''' <param name="customSearch">The custom search.</param>
    Protected Overrides Sub LoadTreeData_AddModelStateKeys(ByVal customSearch As List(Of UniqueModelStateItem))
        ' Base keys are added first, then one SearchController_SearchGroup key holding a single
        ' User_Status equality test compared as a byte.
        MyBase.LoadTreeData_AddModelStateKeys(customSearch)
        Dim group As New Unique.Utilities.Search.Group()
        Dim certificateSchema As New Unique.CAIRS.Common.Schema.UserCertificate

        Select Case Me.m_lastViewLoaded
            Case MenuView.NewUsers
                ' For example, with Revoked Users loaded the group holds User_Status = Revoked,
                ' and New Users maps to New_User; the three site and profile views and any other
                ' view all filter to Authorized.
                group.Items.Add(New Unique.Utilities.Search.Item(certificateSchema.Fn(Unique.CAIRS.Common.Schema.UserCertificate.Fields.User_Status), "=", Unique.DTO.Table.UserCertificate.UserStatus.New_User, DbType.Byte))
            Case MenuView.DisabledUsers
                group.Items.Add(New Unique.Utilities.Search.Item(certificateSchema.Fn(Unique.CAIRS.Common.Schema.UserCertificate.Fields.User_Status), "=", Unique.DTO.Table.UserCertificate.UserStatus.Revoked, DbType.Byte))
            Case MenuView.UsersWithSites
                group.Items.Add(New Unique.Utilities.Search.Item(certificateSchema.Fn(Unique.CAIRS.Common.Schema.UserCertificate.Fields.User_Status), "=", Unique.DTO.Table.UserCertificate.UserStatus.Authorized, DbType.Byte))
            Case MenuView.UsersWithProfiles
                group.Items.Add(New Unique.Utilities.Search.Item(certificateSchema.Fn(Unique.CAIRS.Common.Schema.UserCertificate.Fields.User_Status), "=", Unique.DTO.Table.UserCertificate.UserStatus.Authorized, DbType.Byte))
            Case MenuView.UsersWithSitesAndProfiles
                group.Items.Add(New Unique.Utilities.Search.Item(certificateSchema.Fn(Unique.CAIRS.Common.Schema.UserCertificate.Fields.User_Status), "=", Unique.DTO.Table.UserCertificate.UserStatus.Authorized, DbType.Byte))
            Case Else
                group.Items.Add(New Unique.Utilities.Search.Item(certificateSchema.Fn(Unique.CAIRS.Common.Schema.UserCertificate.Fields.User_Status), "=", Unique.DTO.Table.UserCertificate.UserStatus.Authorized, DbType.Byte))
        End Select
        customSearch.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", group))

    End Sub


    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The callback and delete delegate let the edit window report back to this menu and delete
        ' records through it.
        Dim form As FrmGenericEditMain = New FrmUserCertificateMain(New FrmGenericEditMain.Callback(AddressOf CallBack), DisplayOptionForForm(), New FrmGenericEditDetails.DeleteRecordDelegate(AddressOf ExecuteDeleteRecord))
        Return form
    End Function

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        ' Adds the Users actions to the certificate actions under the caption Related Security
        ' Data.
        Dim GroupOfActions As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.UserCertificate)
        GroupOfActions.AddActionClass(New Unique.CAIRS.Common.Actions.Users, "Related Security Data")

        Return GroupOfActions
    End Function

    ''' <summary>
    ''' This is the code used to display all authorized users to assign to a profile
    ''' </summary>
    ''' <param name="customSearch">The custom search.</param>
    Private Sub AddAuthorizedSearch(ByVal customSearch As List(Of UniqueModelStateItem))
        Dim group As New Unique.Utilities.Search.Group()
        ' ExcludeDisabledSearch supplies the criteria, which are stored under the same key that
        ' the view filter uses.
        group.AddItemToSearch(New Unique.CAIRS.Common.Schema.UserCertificate().ExcludeDisabledSearch())
        customSearch.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", group))
    End Sub

    Protected Overrides Sub AddCriteriaForBasicDisplay(ByVal lstParam As System.Collections.Generic.List(Of Unique.Utilities.UniqueModelStateItem))
        ' The base implementation is not called, so this search is the only criterion added for
        ' the basic display.
        AddAuthorizedSearch(lstParam)
    End Sub
End Class
