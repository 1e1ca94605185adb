' Menu list for set types: GetSettings configures a MenuListHelper with the SetType action, a
' banner, a caption, a three-image list and an extra action group for expansion modules. New
' records and edits open frmSetManagementMain, wired to this form's callback and delete routine.
' RelatedActions groups the actions whose security is managed alongside set types.
Imports Unique.Base
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.CAIRS.Common
Imports Unique.Base.Infrastructure

Public Class frmSetManagementMenu

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(frmSetManagementMenu.GetSettings, e)
        Me.InitializeComponent()
    End Sub

    Private Overloads Shared Function GetSettings() As CAIRSMenuListForm.MenuListHelper
        Dim helper As New CAIRSMenuListForm.MenuListHelper(New Actions.SetType)
        helper.BannerImage = My.Resources.Images.Set_Device_32
        helper.Caption = "Set Types"

        ' Images are added in order, so index 0 is "add", 1 "delete" and 2 "manage"; the
        ' ImageIndex values below and the 2 passed with the expansion-module group line up with
        ' these positions.
        Dim imageList As New ImageList
        imageList.TransparentColor = Color.Transparent
        imageList.Images.Add("add", My.Resources.Images.Add16)
        imageList.Images.Add("delete", My.Resources.Images.delete_16)
        imageList.Images.Add("manage", My.Resources.Images.ManageSwitchSettings16)
        helper.ImageList = imageList

        helper.ActionItems.InsertBegin.ImageIndex = 0
        helper.ActionItems.Delete.ImageIndex = 1

        Dim abc As New ControlUtilities.Generic.UniqueActionSet(New Actions.SwitchExpansionModule, Nothing)
        abc.CustomCaption = "Manage Expansion Modules"
        abc.ImageForBanner = My.Resources.Images.ManageSwitchSettings24
        helper.ActionItems.CustomActionGroups.Add(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(abc, 2))

        Return helper
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New frmSetManagementMain(AddressOf CallBack, Me.DisplayOptionForForm, AddressOf Me.ExecuteDeleteRecord)
    End Function

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim grouping As New Actions.ActionSecurityGroup(New Actions.SetType)
        grouping.AddActionClass(New Actions.SwitchExpansionModule, "Dropdown Management")
        ' The two layout actions share the same "Form Layout" label.
        grouping.AddActionClass(New Actions.FormLayout, "Form Layout")
        grouping.AddActionClass(New Actions.FormSharedLayout, "Form Layout")
        Return grouping
    End Function
End Class
