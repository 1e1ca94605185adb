' Sets up the menu tree form that lists CALTETIX User records and connects it to
' FrmCALTETIXUserMain. MenuSettings builds the banner, the caption and a two-image list that the
' insert and delete actions refer to by position. CreateNewEditForm passes this form's callback,
' display option and delete routine into the edit form. RelatedActions returns a security group
' for the same action type.
Imports Unique.Utilities.Menu.ActionMenu
Imports Unique.CAIRS.Common

Public Class FrmCALTETIXUserMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(e As NewCAIRSMenuFormEventArgs)
        MyBase.New(MenuSettings(), e)
        InitializeComponent()
    End Sub

    Public Shared Function MenuSettings() As CAIRSMenuListForm.MenuListHelper
        Dim mlh As New CAIRSMenuListForm.MenuListHelper(New Actions.CALTETIXUser)
        With mlh
            .BannerImage = My.Resources.Images.Devices_24
            .Caption = "CALTETIX User"
            Dim imgList As New System.Windows.Forms.ImageList
            imgList.TransparentColor = System.Drawing.Color.Transparent
            imgList.Images.Add("add", My.Resources.Images.Add16)
            imgList.Images.Add("delete", My.Resources.Images.delete_16)
            .ImageList = imgList
            ' Index 0 is the "add" image and index 1 is "delete", in the order they were added, so
            ' reordering the Images.Add calls swaps the icons.
            .ActionItems.InsertBegin.ImageIndex = 0
            .ActionItems.Delete.ImageIndex = 1
        End With
        Return mlh
    End Function

    ''' <summary>
    ''' Grouping ignores the requested column and only reinitialises the form.
    ''' </summary>
    Protected Overrides Sub DoViewGrouping(columnName As String)
        InitForm()
    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmCALTETIXUserMain(AddressOf Me.CallBack, DisplayOptionForForm, AddressOf Me.ExecuteDeleteRecord)
    End Function

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim relActionsGroup As New Actions.ActionSecurityGroup(New Actions.CALTETIXUser)
        Return relActionsGroup
    End Function

End Class
