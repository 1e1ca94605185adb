Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of TCO Groups' Control Numbers: the records of Common.Actions.TollTicketControlNumbers (its list, open, new, insert, update, delete actions; the list is TollTicketControlNumbersTCO.List), opened in FrmTTControlNumsMain.
''' </summary>
Public Class FrmTTControlNumsMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper()
        settings.Caption = "TCO Groups' Control Numbers"
        settings.BannerImage = My.Resources.Images.Toll_Tickets_Control___32
        With settings.ActionItems
            .List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.TollTicketControlNumbersTCO.List)
            .SelectRecord = New MenuListHelper.MenuActions.ActionItem(Common.Actions.TollTicketControlNumbers.[Select], MenuListHelper.EnableForRecordState.SelectedRow)
            .InsertBegin = New MenuListHelper.MenuActions.ActionItem(Common.Actions.TollTicketControlNumbers.InsertBegin)
            .Insert = New MenuListHelper.MenuActions.ActionItem(Common.Actions.TollTicketControlNumbers.Insert)
            .Update = New MenuListHelper.MenuActions.ActionItem(Common.Actions.TollTicketControlNumbers.Update)
            .Delete = New MenuListHelper.MenuActions.ActionItem(Common.Actions.TollTicketControlNumbers.Delete, MenuListHelper.EnableForRecordState.SelectedRow)
        End With
        Return settings
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmTTControlNumsMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.TollTicketControlNumbers)
    End Function

End Class
