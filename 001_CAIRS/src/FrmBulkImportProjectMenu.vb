' Provides the menu tree form for bulk import project records. MenuSettings supplies the caption,
' banner and action icons to the base constructor. CreateNewEditForm opens the project editing
' window wired to this menu's callback and delete routine. RelatedActions builds the security
' group for the same action type.
Imports System.Drawing
Imports System.Windows.Forms
Imports Unique.Cairs
Imports Unique.Utilities.Menu
Imports CAIRS.ControlUtilities

Public Class FrmBulkImportProjectMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(MenuSettings(), e)
        InitializeComponent()
    End Sub

#Region "Menu Items"

    Public Overloads Shared Function MenuSettings() As CAIRSMenuListForm.MenuListHelper
        Dim ListHelper As CAIRSMenuListForm.MenuListHelper = New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.BulkImportProject())

        ListHelper.BannerImage = My.Resources.Images.Import_24
        ListHelper.Caption = "Bulk Import Project"

        Dim Imglist As ImageList = New ImageList()
        Imglist.TransparentColor = Color.Transparent

        ' Images are indexed by insertion order, so "add" is 0 and "delete" is 1, matching the
        ' indices set below.
        Imglist.Images.Add("add", My.Resources.Images.Add16)
        Imglist.Images.Add("delete", My.Resources.Images.delete_16)

        ListHelper.ImageList = Imglist


        ListHelper.ActionItems.InsertBegin.ImageIndex = 0
        ListHelper.ActionItems.Delete.ImageIndex = 1

        Return ListHelper
    End Function

    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        ' No column gets special handling; every grouping request just reinitialises the form.
        Select Case columnName
            Case Else
        End Select
        Me.InitForm()
    End Sub

#End Region

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' Passing ExecuteDeleteRecord lets the edit window delete records through this menu's
        ' routine.
        Return New FrmBulkImportProjectMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    Public Shared Function RelatedActions() As IActionSecurityGroup
        Dim SecActionHelper As Unique.CAIRS.Common.Actions.ActionSecurityGroup = New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.BulkImportProject())
        ' Adds the switch-specific related actions to the group before it is returned.
        FrmStandardSetMenu.AddSwitchSpecificRelatedActions(SecActionHelper)

        Return SecActionHelper
    End Function
End Class
