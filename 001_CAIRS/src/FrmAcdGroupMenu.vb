Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of Automatic Call Distribution Groups: the records of Common.Actions.DistributionGroup (its list, open, new, insert, update, delete actions), opened in FrmAcdGroupMain.
''' </summary>
Public Class FrmAcdGroupMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper()
        settings.Caption = "Automatic Call Distribution Groups"
        settings.BannerImage = My.Resources.Images.ACD_24
        With settings.ActionItems
            .List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.DistributionGroup.List)
            .SelectRecord = New MenuListHelper.MenuActions.ActionItem(Common.Actions.DistributionGroup.[Select], MenuListHelper.EnableForRecordState.SelectedRow)
            .InsertBegin = New MenuListHelper.MenuActions.ActionItem(Common.Actions.DistributionGroup.InsertBegin)
            .Insert = New MenuListHelper.MenuActions.ActionItem(Common.Actions.DistributionGroup.Insert)
            .Update = New MenuListHelper.MenuActions.ActionItem(Common.Actions.DistributionGroup.Update)
            .Delete = New MenuListHelper.MenuActions.ActionItem(Common.Actions.DistributionGroup.Delete, MenuListHelper.EnableForRecordState.SelectedRow)
        End With
        Return settings
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmAcdGroupMain(AddressOf CallBack, AddressOf ExecuteDeleteRecord)
    End Function

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.DistributionGroup)
    End Function

End Class
