Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of Rate Type: the records of Common.Actions.UCE_RateType (its list, open, new, insert, update, delete actions), opened in the generic record window.
''' </summary>
Public Class FrmRateTypeMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper()
        settings.Caption = "Rate Type"
        settings.BannerImage = My.Resources.Images.UCE_RateType_24
        With settings.ActionItems
            .List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UCE_RateType.List)
            .SelectRecord = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UCE_RateType.[Select], MenuListHelper.EnableForRecordState.SelectedRow)
            .InsertBegin = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UCE_RateType.InsertBegin)
            .Insert = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UCE_RateType.Insert)
            .Update = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UCE_RateType.Update)
            .Delete = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UCE_RateType.Delete, MenuListHelper.EnableForRecordState.SelectedRow)
        End With
        Return settings
    End Function

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.UCE_RateType)
    End Function

End Class
