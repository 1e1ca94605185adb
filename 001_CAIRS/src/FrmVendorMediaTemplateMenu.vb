Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of Media Import Templates: the records of Common.Actions.VendorMediaImportTemplate (its list, open, new, insert, update, delete actions), opened in the generic record window.
''' </summary>
Public Class FrmVendorMediaTemplateMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper()
        settings.Caption = "Media Import Templates"
        settings.BannerImage = My.Resources.Images.MediaImportTemplate_24
        With settings.ActionItems
            .List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.VendorMediaImportTemplate.List)
            .SelectRecord = New MenuListHelper.MenuActions.ActionItem(Common.Actions.VendorMediaImportTemplate.[Select], MenuListHelper.EnableForRecordState.SelectedRow)
            .InsertBegin = New MenuListHelper.MenuActions.ActionItem(Common.Actions.VendorMediaImportTemplate.InsertBegin)
            .Insert = New MenuListHelper.MenuActions.ActionItem(Common.Actions.VendorMediaImportTemplate.Insert)
            .Update = New MenuListHelper.MenuActions.ActionItem(Common.Actions.VendorMediaImportTemplate.Update)
            .Delete = New MenuListHelper.MenuActions.ActionItem(Common.Actions.VendorMediaImportTemplate.Delete, MenuListHelper.EnableForRecordState.SelectedRow)
        End With
        Return settings
    End Function

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.VendorMediaImportTemplate)
    End Function

End Class
