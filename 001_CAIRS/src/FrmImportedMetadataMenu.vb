' Describes the menu-tree entry for imported metadata file history. MenuSettings builds a helper
' tied to a SystemMetadataImportFile action, with banner, caption and icons, and the constructor
' passes it to the base tree form. CreateNewEditForm opens FrmImportedMetadataMain and passes it
' this form's callback, display option and delete routine. RelatedActions and RelatedMenuKey
' expose the security group and lookup key for this entry.
Option Explicit On

Imports Infragistics.Win.UltraWinTree
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.WPF

Imports Unique.Utilities
Public Class FrmImportedMetadataMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        ' MenuSettings is Shared so it can run in the MyBase.New call before the instance is
        ' built.
        MyBase.New(MenuSettings(), e)
        InitializeComponent()
    End Sub

    Public Shared Function MenuSettings() As CAIRSMenuListForm.MenuListHelper

        Dim retval As CAIRSMenuListForm.MenuListHelper = New CAIRSMenuListForm.MenuListHelper(New Actions.SystemMetadataImportFile)
        With retval
            .BannerImage = My.Resources.Images.System_Settings_24
            .Caption = "Imported Metadata File History"

            Dim images As New Windows.Forms.ImageList
            images.TransparentColor = System.Drawing.Color.Transparent
            images.Images.Add("add", My.Resources.Images.Add16)
            images.Images.Add("delete", My.Resources.Images.delete_16)
            .ImageList = images
            ' Index 1 is "delete", the second image added, so the Delete action shows that icon
            ' and index 0 ("add") is not assigned here.
            .ActionItems.Delete.ImageIndex = 1

        End With

        Return retval
    End Function

    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        ' The Select has no cases, so every column name reaches Case Else and the method only
        ' reruns InitForm.
        Select Case columnName
            Case Else
        End Select
        InitForm()
    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The passed delegates let the edit form call back into this menu and delete records
        ' through ExecuteDeleteRecord.
        Return New FrmImportedMetadataMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function


    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim actionGroup As Actions.ActionSecurityGroup = New Actions.ActionSecurityGroup(New Actions.SystemMetadataImportFile)
        ' The same action class owns the group and is also registered inside it under the
        ' "Dropdown Management" label.
        actionGroup.AddActionClass(New Actions.SystemMetadataImportFile, "Dropdown Management")
        Return actionGroup
    End Function

    Public Shared ReadOnly Property RelatedMenuKey() As String
        Get
            ' This key has the same text as the Caption set in MenuSettings.
            Return "Imported Metadata File History"
        End Get
    End Property

End Class
