Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of Favorites: the signed-in user's records of Common.Actions.UserFavoriteMain (its list, open, new, insert, update, delete actions), opened in the generic record window.
''' </summary>
Public Class FrmFavoritesMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper()
        settings.Caption = "Favorites"
        settings.BannerImage = My.Resources.Images.Favorites_24
        With settings.ActionItems
            .List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UserFavoriteMain.List)
            .SelectRecord = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UserFavoriteMain.[Select], MenuListHelper.EnableForRecordState.SelectedRow)
            .InsertBegin = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UserFavoriteMain.InsertBegin)
            .Insert = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UserFavoriteMain.Insert)
            .Update = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UserFavoriteMain.Update)
            .Delete = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UserFavoriteMain.Delete, MenuListHelper.EnableForRecordState.SelectedRow)
        End With
        Return settings
    End Function

    ''' <summary>The favorites are the signed-in user's: the list action lists the records of the user its GUID names (UserGUID).</summary>
    Protected Overrides Sub LoadTreeData_AddModelStateKeys(ByVal customSearch As System.Collections.Generic.List(Of Unique.Utilities.UniqueModelStateItem))
        MyBase.LoadTreeData_AddModelStateKeys(customSearch)
        customSearch.Add(Unique.Utilities.UniqueModelStateItem.CreateForConstant("GUID", Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.UserGUID))
    End Sub

    ''' <summary>A new favorites record is the signed-in user's.</summary>
    Protected Overrides Sub CreateNewRecord()
        Dim frm As FrmGenericEditMain = CreateNewEditForm()
        If frm IsNot Nothing Then frm.ShowAddNewForm(Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.UserGUID, Common.Schema.UserSettingsFavorites.Fields.UserGUID.ToString())
    End Sub

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.UserFavoriteMain)
    End Function

    ''' <summary>The system favorites are managed by administrators: the favorites' items as well.</summary>
    Public Shared Function RelatedAdminActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim group As New Common.Actions.ActionSecurityGroup(New Common.Actions.UserFavoriteMain)
        group.AddActionClass(New Common.Actions.UserFavoriteItem, "Favorites")
        Return group
    End Function

End Class
