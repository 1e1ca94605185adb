Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of Settings: the records of Common.Actions.SystemSettings (its list, open, new, insert, update, delete actions), opened in the generic record window.
''' </summary>
Public Class Frm_SettingsSystemSettingsGenMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper()
        settings.Caption = "Settings"
        settings.BannerImage = My.Resources.Images.System_Settings_24
        With settings.ActionItems
            .List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.SystemSettings.List)
            .SelectRecord = New MenuListHelper.MenuActions.ActionItem(Common.Actions.SystemSettings.[Select], MenuListHelper.EnableForRecordState.SelectedRow)
            .InsertBegin = New MenuListHelper.MenuActions.ActionItem(Common.Actions.SystemSettings.InsertBegin)
            .Insert = New MenuListHelper.MenuActions.ActionItem(Common.Actions.SystemSettings.Insert)
            .Update = New MenuListHelper.MenuActions.ActionItem(Common.Actions.SystemSettings.Update)
            .Delete = New MenuListHelper.MenuActions.ActionItem(Common.Actions.SystemSettings.Delete, MenuListHelper.EnableForRecordState.SelectedRow)
        End With
        Return settings
    End Function

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.SystemSettings)
    End Function

End Class
