Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of Subscriber Portal General Settings: the records of Common.Actions.SubscriberPortalViews (its list actions), opened in the generic record window.
''' </summary>
Public Class FrmSubscriberPortalMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper()
        settings.Caption = "Subscriber Portal General Settings"
        settings.BannerImage = My.Resources.Images.SP_Gen_Settings_24
        With settings.ActionItems
            .List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.SubscriberPortalViews.List)
        End With
        Return settings
    End Function

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.SubscriberPortalViews)
    End Function

End Class
