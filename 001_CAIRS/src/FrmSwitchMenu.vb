Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of Switches: the records of Common.Actions.Switch (its list, open, new, insert, update, delete actions), opened in Frm_SwitchMain.
''' </summary>
Public Class FrmSwitchMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper()
        settings.Caption = "Switches"
        settings.BannerImage = My.Resources.Images.Switches_24
        With settings.ActionItems
            .List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.Switch.List)
            .SelectRecord = New MenuListHelper.MenuActions.ActionItem(Common.Actions.Switch.[Select], MenuListHelper.EnableForRecordState.SelectedRow)
            .InsertBegin = New MenuListHelper.MenuActions.ActionItem(Common.Actions.Switch.InsertBegin)
            .Insert = New MenuListHelper.MenuActions.ActionItem(Common.Actions.Switch.Insert)
            .Update = New MenuListHelper.MenuActions.ActionItem(Common.Actions.Switch.Update)
            .Delete = New MenuListHelper.MenuActions.ActionItem(Common.Actions.Switch.Delete, MenuListHelper.EnableForRecordState.SelectedRow)
        End With
        Return settings
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New Frm_SwitchMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.Switch)
    End Function

    ''' <summary>Opens the UCE monitor (the UCE states list) from the main window's critical UCE message.</summary>
    Public Shared Sub LoadUCEMonitor(ByVal owner As Form)
        Dim frm As New FrmUceMonitorListMain
        If Not frm.ShowForm() Then
            frm.Dispose()
        ElseIf owner IsNot Nothing AndAlso Not frm.IsMdiChild Then
            frm.BringToFront()
        End If
    End Sub

End Class
