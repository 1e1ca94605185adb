Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of Intercom Groups: the records of Common.Actions.IntercomGroup (its list, open, new, insert, update, delete actions), opened in the generic record window.
''' </summary>
Public Class FrmIntercomGroupList
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper()
        settings.Caption = "Intercom Groups"
        settings.BannerImage = My.Resources.Images.Intercom_24
        With settings.ActionItems
            .List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.IntercomGroup.List)
            .SelectRecord = New MenuListHelper.MenuActions.ActionItem(Common.Actions.IntercomGroup.[Select], MenuListHelper.EnableForRecordState.SelectedRow)
            .InsertBegin = New MenuListHelper.MenuActions.ActionItem(Common.Actions.IntercomGroup.InsertBegin)
            .Insert = New MenuListHelper.MenuActions.ActionItem(Common.Actions.IntercomGroup.Insert)
            .Update = New MenuListHelper.MenuActions.ActionItem(Common.Actions.IntercomGroup.Update)
            .Delete = New MenuListHelper.MenuActions.ActionItem(Common.Actions.IntercomGroup.Delete, MenuListHelper.EnableForRecordState.SelectedRow)
        End With
        Return settings
    End Function

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.IntercomGroup)
    End Function

End Class
