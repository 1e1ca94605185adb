Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of Billing Cycle History: the records of Common.Actions.BillingCycleHistory (its list, open, new, insert, update, delete actions), opened in the generic record window.
''' </summary>
Public Class FrmBillCycleHistoryMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper()
        settings.Caption = "Billing Cycle History"
        settings.BannerImage = My.Resources.Images.Run_Bill_24
        With settings.ActionItems
            .List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.BillingCycleHistory.List)
            .SelectRecord = New MenuListHelper.MenuActions.ActionItem(Common.Actions.BillingCycleHistory.[Select], MenuListHelper.EnableForRecordState.SelectedRow)
            .InsertBegin = New MenuListHelper.MenuActions.ActionItem(Common.Actions.BillingCycleHistory.InsertBegin)
            .Insert = New MenuListHelper.MenuActions.ActionItem(Common.Actions.BillingCycleHistory.Insert)
            .Update = New MenuListHelper.MenuActions.ActionItem(Common.Actions.BillingCycleHistory.Update)
            .Delete = New MenuListHelper.MenuActions.ActionItem(Common.Actions.BillingCycleHistory.Delete, MenuListHelper.EnableForRecordState.SelectedRow)
        End With
        Return settings
    End Function

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.BillingCycleHistory)
    End Function

End Class
