Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of Call Pricing Group: the records of Common.Actions.UCE_CallPricingGroup (its list, open, new, insert, update, delete actions), opened in the generic record window.
''' </summary>
Public Class FrmCallPricingGroupMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper()
        settings.Caption = "Call Pricing Group"
        settings.BannerImage = My.Resources.Images.UCE_CallPricingGroup_24
        With settings.ActionItems
            .List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UCE_CallPricingGroup.List)
            .SelectRecord = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UCE_CallPricingGroup.[Select], MenuListHelper.EnableForRecordState.SelectedRow)
            .InsertBegin = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UCE_CallPricingGroup.InsertBegin)
            .Insert = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UCE_CallPricingGroup.Insert)
            .Update = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UCE_CallPricingGroup.Update)
            .Delete = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UCE_CallPricingGroup.Delete, MenuListHelper.EnableForRecordState.SelectedRow)
        End With
        Return settings
    End Function

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.UCE_CallPricingGroup)
    End Function

End Class
