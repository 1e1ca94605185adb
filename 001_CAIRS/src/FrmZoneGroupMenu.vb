Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of Zone Group: the records of Common.Actions.UCE_ZoneGroup (its list, open, new, insert, update, delete actions), opened in FrmZoneGroupMain.
''' </summary>
Public Class FrmZoneGroupMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper()
        settings.Caption = "Zone Group"
        settings.BannerImage = My.Resources.Images.UCE_ZoneGroups_24
        With settings.ActionItems
            .List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UCE_ZoneGroup.List)
            .SelectRecord = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UCE_ZoneGroup.[Select], MenuListHelper.EnableForRecordState.SelectedRow)
            .InsertBegin = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UCE_ZoneGroup.InsertBegin)
            .Insert = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UCE_ZoneGroup.Insert)
            .Update = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UCE_ZoneGroup.Update)
            .Delete = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UCE_ZoneGroup.Delete, MenuListHelper.EnableForRecordState.SelectedRow)
        End With
        Return settings
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmZoneGroupMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.UCE_ZoneGroup)
    End Function

End Class
