Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of Authorization Codes: the records of Common.Actions.AuthorizationCodes (its list, open, new, insert, update, delete actions), opened in FrmAuthCodeMain.
''' </summary>
Public Class FrmAuthCodeMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper()
        settings.Caption = "Authorization Codes"
        settings.BannerImage = My.Resources.Images.Auth_Code_Security_24
        With settings.ActionItems
            .List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.AuthorizationCodes.List)
            .SelectRecord = New MenuListHelper.MenuActions.ActionItem(Common.Actions.AuthorizationCodes.[Select], MenuListHelper.EnableForRecordState.SelectedRow)
            .InsertBegin = New MenuListHelper.MenuActions.ActionItem(Common.Actions.AuthorizationCodes.InsertBegin)
            .Insert = New MenuListHelper.MenuActions.ActionItem(Common.Actions.AuthorizationCodes.Insert)
            .Update = New MenuListHelper.MenuActions.ActionItem(Common.Actions.AuthorizationCodes.Update)
            .Delete = New MenuListHelper.MenuActions.ActionItem(Common.Actions.AuthorizationCodes.Delete, MenuListHelper.EnableForRecordState.SelectedRow)
        End With
        Return settings
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmAuthCodeMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord, False)
    End Function

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.AuthorizationCodes)
    End Function

End Class
