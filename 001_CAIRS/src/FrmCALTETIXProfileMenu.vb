' Lists CALTETIX profile records in a menu tree and opens them for editing. MenuSettings is shared
' so it can be passed to the base constructor. It sets the banner, the caption and a two-image
' list whose indices the insert and delete actions refer to. CreateNewEditForm wires the edit
' window back to this form's CallBack and ExecuteDeleteRecord. RelatedActions builds a security
' group for the same record type.
Imports Unique.Cairs.APIBase
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common
Imports Unique.Utilities.Menu
Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.DataAccessObject
Imports Unique.CoreBase.Books.Access
Imports Unique.CoreBase

Public Class FrmCALTETIXProfileMenu
    Inherits CAIRSMenuTreeForm
   
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(MenuSettings, e)
        InitializeComponent()
    End Sub

    Public Shared Function MenuSettings() As CAIRSMenuListForm.MenuListHelper
        Dim settings As New CAIRSMenuListForm.MenuListHelper(New CALTETIXProfile)
        settings.BannerImage = My.Resources.Images.Devices_24
        settings.Caption = "CALTETIX Profile"

        Dim ImageList As New ImageList
        ImageList.TransparentColor = Color.Transparent
        ImageList.Images.Add("add", My.Resources.Images.Add16)
        ImageList.Images.Add("delete", My.Resources.Images.delete_16)

        settings.ImageList = ImageList

        ' Indices follow the order the images were added: 0 is "add" and 1 is "delete", so
        ' reordering the Add calls swaps the icons.
        settings.ActionItems.InsertBegin.ImageIndex = 0
        settings.ActionItems.Delete.ImageIndex = 1

        Return settings
    End Function

    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        ' Grouping requests re-run InitForm whatever column is chosen.
        Dim tmpstring = columnName
        InitForm()
    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmCALTETIXProfileMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    Public Shared Function RelatedActions() As IActionSecurityGroup
        Dim securityGroup As New ActionSecurityGroup(New CALTETIXProfile)
        Return securityGroup
    End Function
End Class
