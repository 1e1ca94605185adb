Imports Unique.Framework.SystemSetting.Data

''' <summary>
''' Menus whose list failed to load: the list each asks the server for, as its tree is built before the load
''' (the load itself goes through the client facade, as SummaryTreeMenuTests notes).
''' </summary>
Public Class MenuListKeyTests

    <Fact>
    Public Sub TheSitesMenuListsTheSitesAsTheSiteSelectionLoadsThem()
        ' Site.LIST answers the site tree's own dataset, which a list's tree does not read.
        Using selection As New CAIRS.SiteSelectionManager()
            Assert.Equal(selection.ActionSiteList, CAIRS.Frm_SettingsTabSites.GetSettings().ActionItems.List.Key)
        End Using
    End Sub

    Private Class PackagesMenu
        Inherits CAIRS.FrmConfigurationPackageMenu

        Public Sub New()
            MyBase.New(New CAIRS.NewCAIRSMenuFormEventArgs())
        End Sub

        ''' <summary>The tree of the first load, as InitForm builds it.</summary>
        Public Function BuildTree() As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
            Dim tree = CreateTreeController(CreateTreeController_DetermineListAction(ListActionKey))
            CreateTreeControllerChildBands(tree)
            Return tree
        End Function
    End Class

    <Fact>
    Public Sub TheConfigurationPackageMenuFirstLoadsItsPackageList()
        ' No summary of a column that the package list does not hold.
        Using form As New PackagesMenu()
            Dim tree = form.BuildTree()
            Assert.Equal(Unique.CAIRS.Common.Actions.ConfigurationPackage.List, tree.PrimaryBand.Actions.ListActionKey)
            Assert.False(tree.PrimaryBand.HasChildBand)
        End Using
    End Sub

    Private Class FavoritesMenu
        Inherits CAIRS.FrmFavoritesMenu

        Public Sub New()
            MyBase.New(New CAIRS.NewCAIRSMenuFormEventArgs())
        End Sub

        Public Function ListKeys() As List(Of Unique.Utilities.UniqueModelStateItem)
            Dim keys As New List(Of Unique.Utilities.UniqueModelStateItem)
            LoadTreeData_AddModelStateKeys(keys)
            Return keys
        End Function
    End Class

    <Fact>
    Public Sub TheFavoritesMenuListsTheSignedInUsersFavorites()
        Dim signedIn = ApplicationData.Privileges
        ApplicationData.Privileges = New Unique.CAIRS.Common.Privileges With {.CoreUser = New Unique.Framework.Security.Model.UserPrivileges With {.UserGUID = Guid.NewGuid()}}
        Try
            Using form As New FavoritesMenu()
                Assert.Equal(ApplicationData.Privileges.UserGUID, form.ListKeys().Single(Function(k) k.KeyInModelState = "GUID").ValueInModelState)
            End Using
        Finally
            ApplicationData.Privileges = signedIn
        End Try
    End Sub

End Class
