Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of Subscriber Portal Security: the records of Common.Actions.Subscribers (its list, open, update actions; the list is Subscribers.ListProfile), opened in the generic record window.
''' </summary>
Public Class FrmSubscriberProfileMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper()
        settings.Caption = "Subscriber Portal Security"
        settings.BannerImage = My.Resources.Images.SP_Security_24
        With settings.ActionItems
            .List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.Subscribers.ListProfile)
            .SelectRecord = New MenuListHelper.MenuActions.ActionItem(Common.Actions.Subscribers.[Select], MenuListHelper.EnableForRecordState.SelectedRow)
            .Update = New MenuListHelper.MenuActions.ActionItem(Common.Actions.Subscribers.Update)
        End With
        Return settings
    End Function

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.Subscribers)
    End Function

End Class
