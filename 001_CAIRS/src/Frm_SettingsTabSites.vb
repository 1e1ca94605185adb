Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of Sites: every site as the site selection's tree loads them (Maintenance.LIST.SiteWithStandardSearch; Site.LIST answers the site tree dataset instead), with the open, new, insert, update and delete actions of Common.Actions.Site, opened in FrmSiteMain.
''' </summary>
Public Class Frm_SettingsTabSites
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper()
        settings.Caption = "Sites"
        settings.BannerImage = My.Resources.Images.Sites_24
        With settings.ActionItems
            .List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.Maintenance.SiteList)
            .SelectRecord = New MenuListHelper.MenuActions.ActionItem(Common.Actions.Site.[Select], MenuListHelper.EnableForRecordState.SelectedRow)
            .InsertBegin = New MenuListHelper.MenuActions.ActionItem(Common.Actions.Site.InsertBegin)
            .Insert = New MenuListHelper.MenuActions.ActionItem(Common.Actions.Site.Insert)
            .Update = New MenuListHelper.MenuActions.ActionItem(Common.Actions.Site.Update)
            .Delete = New MenuListHelper.MenuActions.ActionItem(Common.Actions.Site.Delete, MenuListHelper.EnableForRecordState.SelectedRow)
        End With
        Return settings
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmSiteMain(AddressOf CallBack, AddressOf ExecuteDeleteRecord)
    End Function

    ''' <summary>
    ''' A new site from the list has no parent site, so it takes the root level of the site levels
    ''' (the site tree's level list, Site.LIST), set before the window loads it.
    ''' </summary>
    Protected Overrides Sub CreateNewRecord()
        Dim siteTree As New Unique.Utilities.ModelState(Common.Actions.Site.List)
        If Not WinController.TransferControl(siteTree, Me) Then Exit Sub
        Dim frm As FrmSiteMain = DirectCast(CreateNewEditForm(), FrmSiteMain)
        frm.LevelNumber = NewSiteLevelNumber(siteTree)
        frm.ShowForm(Guid.Empty)
    End Sub

    ''' <summary>The root level of the site levels in Site.LIST's site tree, as SiteSelector reads it (it throws when none are defined).</summary>
    Public Shared Function NewSiteLevelNumber(ByVal siteTree As Unique.Utilities.ModelState) As Byte
        Using levels As New SiteSelector
            levels.Initialize(siteTree)
            Return levels.RootSiteLevelNumber
        End Using
    End Function

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.Site)
    End Function

    ''' <summary>Whether the current user may run a site action (no message when not).</summary>
    Public Shared Function IsSiteActionAllowed(ByVal actionKey As String) As Boolean
        Return UICore.PermissionHelper.ActionAllowed(actionKey, False)
    End Function

End Class
