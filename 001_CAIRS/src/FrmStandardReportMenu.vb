Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of Standard Report: the records of Common.Actions.StandardReport (its list, open, new, insert, update, delete actions), opened in the generic record window.
''' </summary>
Public Class FrmStandardReportMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper()
        settings.Caption = "Standard Report"
        settings.BannerImage = My.Resources.Images.Reports_24
        With settings.ActionItems
            .List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.StandardReport.List)
            .SelectRecord = New MenuListHelper.MenuActions.ActionItem(Common.Actions.StandardReport.[Select], MenuListHelper.EnableForRecordState.SelectedRow)
            .InsertBegin = New MenuListHelper.MenuActions.ActionItem(Common.Actions.StandardReport.InsertBegin)
            .Insert = New MenuListHelper.MenuActions.ActionItem(Common.Actions.StandardReport.Insert)
            .Update = New MenuListHelper.MenuActions.ActionItem(Common.Actions.StandardReport.Update)
            .Delete = New MenuListHelper.MenuActions.ActionItem(Common.Actions.StandardReport.Delete, MenuListHelper.EnableForRecordState.SelectedRow)
        End With
        Return settings
    End Function

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.StandardReport)
    End Function

End Class
