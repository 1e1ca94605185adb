Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of Billing History: the records of Common.Actions.BillExecution (its list, open and delete actions), opened in the generic record window.
''' It has no new record: a bill begins for one billing account (BillExecution.INSERT.BEGIN takes the account's GUID), from the account's screens.
''' </summary>
Public Class FrmBillHistoryMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper()
        settings.Caption = "Billing History"
        settings.BannerImage = My.Resources.Images.Billing_History_24
        With settings.ActionItems
            .List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.BillExecution.List)
            .SelectRecord = New MenuListHelper.MenuActions.ActionItem(Common.Actions.BillExecution.[Select], MenuListHelper.EnableForRecordState.SelectedRow)
            .Delete = New MenuListHelper.MenuActions.ActionItem(Common.Actions.BillExecution.Delete, MenuListHelper.EnableForRecordState.SelectedRow)
        End With
        Return settings
    End Function

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.BillExecution)
    End Function

End Class
