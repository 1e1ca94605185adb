Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of Dial Codes Group: the records of Common.Actions.UCE_DialCodesGroup (its list, open, new, insert, update, delete actions), opened in FrmDialCodesGroupMain.
''' </summary>
Public Class FrmDialCodesGroupMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper()
        settings.Caption = "Dial Codes Group"
        settings.BannerImage = My.Resources.Images.UCE_DialCodesGroup_24
        With settings.ActionItems
            .List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UCE_DialCodesGroup.List)
            .SelectRecord = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UCE_DialCodesGroup.[Select], MenuListHelper.EnableForRecordState.SelectedRow)
            .InsertBegin = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UCE_DialCodesGroup.InsertBegin)
            .Insert = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UCE_DialCodesGroup.Insert)
            .Update = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UCE_DialCodesGroup.Update)
            .Delete = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UCE_DialCodesGroup.Delete, MenuListHelper.EnableForRecordState.SelectedRow)
        End With
        Return settings
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmDialCodesGroupMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.UCE_DialCodesGroup)
    End Function

End Class
