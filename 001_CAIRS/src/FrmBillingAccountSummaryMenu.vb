Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of Billing Accounts: the records of Common.Actions.BillingAccount (its list, open, new, insert, update, delete actions), opened in the billing account window (FrmBillingAccountMain) with the menu entry's display option as the account type (1 official, 0 unofficial).
''' </summary>
Public Class FrmBillingAccountSummaryMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper()
        settings.Caption = "Billing Accounts"
        settings.BannerImage = My.Resources.Images.Accounts_24
        With settings.ActionItems
            .List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.BillingAccount.List)
            .SelectRecord = New MenuListHelper.MenuActions.ActionItem(Common.Actions.BillingAccount.[Select], MenuListHelper.EnableForRecordState.SelectedRow)
            .InsertBegin = New MenuListHelper.MenuActions.ActionItem(Common.Actions.BillingAccount.InsertBegin)
            .Insert = New MenuListHelper.MenuActions.ActionItem(Common.Actions.BillingAccount.Insert)
            .Update = New MenuListHelper.MenuActions.ActionItem(Common.Actions.BillingAccount.Update)
            .Delete = New MenuListHelper.MenuActions.ActionItem(Common.Actions.BillingAccount.Delete, MenuListHelper.EnableForRecordState.SelectedRow)
        End With
        Return settings
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmBillingAccountMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.BillingAccount)
    End Function

    ''' <summary>Official and unofficial accounts are both billing accounts (the display option tells them apart).</summary>
    Public Shared Function RelatedActionsOfficial() As Unique.Utilities.Menu.IActionSecurityGroup
        Return RelatedActions()
    End Function

    Public Shared Function RelatedActionsUnOfficial() As Unique.Utilities.Menu.IActionSecurityGroup
        Return RelatedActions()
    End Function

End Class
