Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of Land Radio: the records of Common.Actions.LandRadio (its list, open, new, insert, update, delete actions), opened in the generic record window.
''' </summary>
Public Class FrmLandRadioMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper()
        settings.Caption = "Land Radio"
        settings.BannerImage = My.Resources.Images.LandRadio24
        With settings.ActionItems
            .List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.LandRadio.List)
            .SelectRecord = New MenuListHelper.MenuActions.ActionItem(Common.Actions.LandRadio.[Select], MenuListHelper.EnableForRecordState.SelectedRow)
            .InsertBegin = New MenuListHelper.MenuActions.ActionItem(Common.Actions.LandRadio.InsertBegin)
            .Insert = New MenuListHelper.MenuActions.ActionItem(Common.Actions.LandRadio.Insert)
            .Update = New MenuListHelper.MenuActions.ActionItem(Common.Actions.LandRadio.Update)
            .Delete = New MenuListHelper.MenuActions.ActionItem(Common.Actions.LandRadio.Delete, MenuListHelper.EnableForRecordState.SelectedRow)
        End With
        Return settings
    End Function

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.LandRadio)
    End Function

End Class
