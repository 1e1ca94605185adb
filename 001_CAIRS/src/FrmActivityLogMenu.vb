Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of Activity Log: the records of Common.Actions.UserActivityLog (its list, open actions), opened in FrmActivityLogMain.
''' </summary>
Public Class FrmActivityLogMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper()
        settings.Caption = "Activity Log"
        settings.BannerImage = My.Resources.Images.User_Warning_24
        With settings.ActionItems
            .List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UserActivityLog.List)
            .SelectRecord = New MenuListHelper.MenuActions.ActionItem(Common.Actions.UserActivityLog.[Select], MenuListHelper.EnableForRecordState.SelectedRow)
        End With
        Return settings
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmActivityLogMain(AddressOf CallBack, DisplayOptionForForm)
    End Function

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.UserActivityLog)
    End Function

End Class
