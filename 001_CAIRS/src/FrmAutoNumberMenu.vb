' Menu tree form listing auto-number setup records. Because the shared GetSettings runs before the
' base constructor, it builds the banner, caption and an add/delete image list. CreateNewEditForm
' opens FrmAutoNumberMain, and RelatedActions supplies the security group for the schema.
Imports Unique.Cairs
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.BOWrapper
Imports CAIRS.Lookups
Imports Unique.Framework

Public Class FrmAutoNumberMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)

        MyBase.New(GetSettings(), e)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#Region " Public Overrides"

    Private Shared Function GetSettings() As CAIRSMenuListForm.MenuListHelper
        Dim settings As CAIRSMenuListForm.MenuListHelper
        settings = New CAIRSMenuListForm.MenuListHelper(New AutoNumberSchema)

        settings.BannerImage = My.Resources.Images.Work_Flow_24
        settings.Caption = "Auto Number Setup"

        'Add Image List
        Dim imlBaseImage As New System.Windows.Forms.ImageList()
        imlBaseImage.TransparentColor = System.Drawing.Color.Transparent
        imlBaseImage.Images.Add("add", My.Resources.Images.Add16)
        imlBaseImage.Images.Add("delete", My.Resources.Images.delete_16)
        settings.ImageList = imlBaseImage

        ' The indexes follow the order of Images.Add above: "add" is at 0 and "delete" is at 1.
        settings.ActionItems.InsertBegin.ImageIndex = 0
        settings.ActionItems.Delete.ImageIndex = 1

        Return settings

    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The edit form receives this menu's CallBack and ExecuteDeleteRecord, so its callbacks
        ' and deletions run through this menu.
        Return New FrmAutoNumberMain(AddressOf Me.CallBack, DisplayOptionForForm, AddressOf Me.ExecuteDeleteRecord)
    End Function

    Public Overloads Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim returnValue As ActionSecurityGroup

        returnValue = New ActionSecurityGroup(New AutoNumberSchema)

        Return returnValue
    End Function

#End Region
End Class
