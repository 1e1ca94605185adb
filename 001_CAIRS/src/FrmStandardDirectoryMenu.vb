' Menu tree form that lists standard directory records. The shared MenuSettings builds the list
' helper, with banner, caption and action icons, and hands it to the base constructor.
' CreateNewEditForm opens FrmStandardDirectoryMain with this form's CallBack and
' ExecuteDeleteRecord delegates. The shared RelatedActions and RelatedMenuKey describe the linked
' action classes and the menu key.
Imports Unique.CAIRS.Common
Imports Unique.Database
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities.Menu
Imports Unique.Meta
Imports Unique.UtilityBase
Imports Unique.CUtil

Public Class FrmStandardDirectoryMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(MenuSettings, e)

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' This is called as the argument to MyBase.New, so it must not depend on instance state.
    ''' </summary>
    Public Shared Function MenuSettings() As CAIRSMenuListForm.MenuListHelper
        Dim instance As New CAIRSMenuListForm.MenuListHelper(New StandardDirectory)
        instance.BannerImage = My.Resources.Images.Directory_24
        instance.Caption = "Standard Directory"
        Dim lstImages As New ImageList
        lstImages.TransparentColor = Color.Transparent
        lstImages.Images.Add("add", My.Resources.Images.Add16)
        lstImages.Images.Add("delete", My.Resources.Images.delete_16)
        instance.ImageList = lstImages
        ' Image indexes follow the order of Images.Add: "add" is 0 and "delete" is 1. Reordering
        ' the Add calls would swap the icons.
        instance.ActionItems.InsertBegin.ImageIndex = 0
        instance.ActionItems.Delete.ImageIndex = 1
        Return instance
    End Function
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        Dim index = columnName
        ' Grouping is handled by reloading the whole form through InitForm.
        InitForm()
    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The delegates tie the edit form back to this menu, so its callbacks and deletions run
        ' here.
        Return New FrmStandardDirectoryMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    Public Shared Function RelatedActions() As IActionSecurityGroup
        Dim instance As New ActionSecurityGroup(New StandardDirectory)

        ' The second argument labels each related action class, for example "Phone Book" for
        ' PhoneBookListing.
        instance.AddActionClass(New PhoneBookListing, "Phone Book")
        instance.AddActionClass(New Connectivity, "Location")

        Return instance
    End Function
    Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata As Unique.CAIRS.Common.Schema.IClsDatabaseSchema
        Get
            ' Each read returns a new schema instance.
            Return New Unique.CAIRS.Common.Schema.StandardDirectory
        End Get
    End Property

    Public Shared ReadOnly Property RelatedMenuKey As String
        Get
            Return New Unique.CAIRS.Menus.StandardDirectory().Key
        End Get
    End Property

End Class
