' Provides the commanding officer menu list, whose settings give the banner image and the add and
' delete action icons. When the base menu asks for an edit form, it returns a
' FrmCommandingOfficerMain wired to this menu's callback. RelatedActions gathers the security
' actions for this menu, the layout actions included.
Imports Unique.CAIRS

Public Class FrmCommandingOfficerMenu
    Inherits CAIRSMenuListForm

#Region "Initialization"

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings, e)
        Me.InitializeComponent()
    End Sub


    Private Sub New()
        MyBase.New(Nothing, Nothing)
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Sets up the menu list settings, banner image and action images.
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
        Dim helper As New MenuListHelper(New Common.Actions.CommandingOfficer)
        helper.BannerImage = My.Resources.Images.Comm_Off_24

        Dim myImageList As New System.Windows.Forms.ImageList()
        myImageList.TransparentColor = System.Drawing.Color.Transparent
        ' Image order matters: "add" gets index 0 and "delete" gets index 1, the indices that are
        ' set on the action items below.
        myImageList.Images.Add("add", My.Resources.Images.CO_Add_16)
        myImageList.Images.Add("delete", My.Resources.Images.CO_Delete_16)
        helper.ImageList = myImageList

        helper.ActionItems.InsertBegin.ImageIndex = 0
        helper.ActionItems.Delete.ImageIndex = 1

        Return helper
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The edit form gets this menu's CallBack as its callback.
        Return New FrmCommandingOfficerMain(AddressOf Me.CallBack)
    End Function
#End Region


    ''' <summary>
    ''' This is the action set used to secure the commanding officer menu.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim related As New Common.Actions.ActionSecurityGroup(New Common.Actions.CommandingOfficer)
        ' Both layout action classes are registered under the same "Form Layout" label.
        related.AddActionClass(New Common.Actions.FormLayout, "Form Layout")
        related.AddActionClass(New Common.Actions.FormSharedLayout, "Form Layout")
        Return related
    End Function
End Class
