Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of Logged in Users: the records of Common.Actions.SecurityMonitor (its list, open, new, insert, update, delete actions), opened in the generic record window.
''' </summary>
Public Class FrmSecurityLogMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper()
        settings.Caption = "Logged in Users"
        settings.BannerImage = My.Resources.Images.Security___24
        With settings.ActionItems
            .List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.SecurityMonitor.List)
            .SelectRecord = New MenuListHelper.MenuActions.ActionItem(Common.Actions.SecurityMonitor.[Select], MenuListHelper.EnableForRecordState.SelectedRow)
            .InsertBegin = New MenuListHelper.MenuActions.ActionItem(Common.Actions.SecurityMonitor.InsertBegin)
            .Insert = New MenuListHelper.MenuActions.ActionItem(Common.Actions.SecurityMonitor.Insert)
            .Update = New MenuListHelper.MenuActions.ActionItem(Common.Actions.SecurityMonitor.Update)
            .Delete = New MenuListHelper.MenuActions.ActionItem(Common.Actions.SecurityMonitor.Delete, MenuListHelper.EnableForRecordState.SelectedRow)
        End With
        Return settings
    End Function

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.SecurityMonitor)
    End Function

End Class
