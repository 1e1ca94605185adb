Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of Open Record Management: the records of Common.Actions.RecordLocking (its list, open, update, delete actions), opened in the generic record window.
''' </summary>
Public Class FrmOpenRecordManagementMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper()
        settings.Caption = "Open Record Management"
        settings.BannerImage = My.Resources.Images.Portfolio_24
        With settings.ActionItems
            .List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.RecordLocking.List)
            .SelectRecord = New MenuListHelper.MenuActions.ActionItem(Common.Actions.RecordLocking.[Select], MenuListHelper.EnableForRecordState.SelectedRow)
            .Update = New MenuListHelper.MenuActions.ActionItem(Common.Actions.RecordLocking.Update)
            .Delete = New MenuListHelper.MenuActions.ActionItem(Common.Actions.RecordLocking.Delete, MenuListHelper.EnableForRecordState.SelectedRow)
        End With
        Return settings
    End Function

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.RecordLocking)
    End Function

End Class
