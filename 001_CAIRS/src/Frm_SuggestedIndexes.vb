' Read-only menu tree form for suggested index records. Settings builds the banner, caption and an
' empty image list before the base constructor runs. RelatedActions registers the standard
' actions, and the edit override replaces the edit form with a message.
Imports Unique.Cairs
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.BOWrapper
Imports Unique.CAIRS.Common.Lookups
Imports Unique.Framework


Public Class Frm_SuggestedIndexes
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(), e)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#Region " Public Overrides"

    Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
        Dim menuSettings As CAIRSMenuListForm.MenuListHelper
        menuSettings = New CAIRSMenuListForm.MenuListHelper(New SuggestedIndexes)

        menuSettings.BannerImage = My.Resources.Images.Suggested_Indexes_24
        menuSettings.Caption = "Suggested Indexes"

        'Add Image List
        Dim imlBaseImage As New System.Windows.Forms.ImageList()
        imlBaseImage.TransparentColor = System.Drawing.Color.Transparent
        ' The list is empty, so this menu has no action images to index into.
        menuSettings.ImageList = imlBaseImage

        Return menuSettings

    End Function

    Public Overloads Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim returnValue As ActionSecurityGroup

        returnValue = New ActionSecurityGroup(New SuggestedIndexes)

        ' The SuggestedIndexes actions are registered under the "Standard Actions" heading of the
        ' security group.
        returnValue.AddActionClass(New SuggestedIndexes, "Standard Actions")

        Return returnValue
    End Function

    ''' <summary>
    ''' Instead of creating and showing an edit form for the row, this override only shows a
    ''' message, so records in this menu cannot be edited.
    ''' </summary>
    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        'prohibit editing on this table.
        DisplayMessage.Show("This record is not editable.")
    End Sub

#End Region


End Class
