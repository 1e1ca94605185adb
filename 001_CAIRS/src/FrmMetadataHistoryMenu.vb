' Builds the Metadata History menu tree form. MenuSettings supplies the banner, caption and images
' to the base constructor, and CreateNewEditForm opens a FrmMetadataHistoryMain tied back to this
' form. RelatedActions and RelatedMenuKey expose the permission group and key for this menu.
Imports Unique.Cairs.APIBase.Controls
Imports Unique.Utilities.Menu
Imports Unique.CAIRS

Public Class FrmMetadataHistoryMenu
    Inherits CAIRSMenuTreeForm

#Region "Menu Callbacks"

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(MenuSettings(), e)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' This function defines the properties of the menu and the menu links.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MenuSettings() As CAIRSMenuListForm.MenuListHelper
        Dim menuList As New CAIRSMenuListForm.MenuListHelper(New Common.Actions.SystemMetadataHistory)

        ' Properties
        menuList.BannerImage = My.Resources.Images.History_24
        menuList.Caption = "Metadata History"

        Dim menuImages As New ImageList
        menuImages.TransparentColor = Color.Transparent

        menuImages.Images.Add("add", My.Resources.Images.Add16)
        menuImages.Images.Add("delete", My.Resources.Images.delete_16)

        menuList.ImageList = menuImages

        ' Index 1 is the "delete" image, the second one added above, so reordering the Add calls
        ' changes the delete icon.
        menuList.ActionItems.Delete.ImageIndex = 1

        Return menuList
    End Function

    ''' <summary>
    ''' Whatever column is passed, grouping just reruns InitForm.
    ''' </summary>
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        Dim t As String = columnName

        ' Do general datasource filter
        InitForm()
    End Sub

#End Region

#Region "Edit Form"
    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The edit form uses DisplayOptionForForm to build its toolbar and routes callbacks and
        ' deletes back through this menu form.
        Return New FrmMetadataHistoryMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function
#End Region

    Public Shared Function RelatedActions() As IActionSecurityGroup
        ' The group is keyed on SystemMetadataHistory and also lists that action class under
        ' "Dropdown Management".
        Dim group As New Common.Actions.ActionSecurityGroup(New Common.Actions.SystemMetadataHistory)

        ' Popup Lookup permissions
        group.AddActionClass(New Common.Actions.SystemMetadataHistory, "Dropdown Management")

        Return group
    End Function

    Public Shared ReadOnly Property RelatedMenuKey() As String
        Get
            Return "Metadata History"
        End Get
    End Property

End Class
