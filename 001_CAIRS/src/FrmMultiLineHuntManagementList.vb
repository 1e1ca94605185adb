Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of Multiline Hunt Groups: the records of Common.Actions.MultilineHuntGroupManagment (its list, open, new, insert, update, delete actions), opened in the generic record window.
''' </summary>
Public Class FrmMultiLineHuntManagementList
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper()
        settings.Caption = "Multiline Hunt Groups"
        settings.BannerImage = My.Resources.Images.Multiline_Hunt_Group_24
        With settings.ActionItems
            .List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.MultilineHuntGroupManagment.List)
            .SelectRecord = New MenuListHelper.MenuActions.ActionItem(Common.Actions.MultilineHuntGroupManagment.[Select], MenuListHelper.EnableForRecordState.SelectedRow)
            .InsertBegin = New MenuListHelper.MenuActions.ActionItem(Common.Actions.MultilineHuntGroupManagment.InsertBegin)
            .Insert = New MenuListHelper.MenuActions.ActionItem(Common.Actions.MultilineHuntGroupManagment.Insert)
            .Update = New MenuListHelper.MenuActions.ActionItem(Common.Actions.MultilineHuntGroupManagment.Update)
            .Delete = New MenuListHelper.MenuActions.ActionItem(Common.Actions.MultilineHuntGroupManagment.Delete, MenuListHelper.EnableForRecordState.SelectedRow)
        End With
        Return settings
    End Function

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.MultilineHuntGroupManagment)
    End Function

End Class
