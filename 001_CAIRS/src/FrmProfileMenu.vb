Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of Profiles: the records of Common.Actions.Profiles (its list, open, new, insert, update, delete actions), opened in FrmProfileMain.
''' </summary>
Public Class FrmProfileMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper()
        settings.Caption = "Profiles"
        settings.BannerImage = My.Resources.Images.Profiles_24
        With settings.ActionItems
            .List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.Profiles.List)
            .SelectRecord = New MenuListHelper.MenuActions.ActionItem(Common.Actions.Profiles.[Select], MenuListHelper.EnableForRecordState.SelectedRow)
            .InsertBegin = New MenuListHelper.MenuActions.ActionItem(Common.Actions.Profiles.InsertBegin)
            .Insert = New MenuListHelper.MenuActions.ActionItem(Common.Actions.Profiles.Insert)
            .Update = New MenuListHelper.MenuActions.ActionItem(Common.Actions.Profiles.Update)
            .Delete = New MenuListHelper.MenuActions.ActionItem(Common.Actions.Profiles.Delete, MenuListHelper.EnableForRecordState.SelectedRow)
        End With
        Return settings
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmProfileMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.Profiles)
    End Function

End Class
