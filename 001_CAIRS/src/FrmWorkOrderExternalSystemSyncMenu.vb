''' <summary>
''' Menu tree form for work order external system sync, set up by the shared Settings function
''' before the base constructor runs. Settings sets the banner image and caption and builds an image
''' list with the "add" icon first and the "delete" icon second. The insert-begin action uses image
''' index 0 and delete uses index 1, so the order of the Images.Add calls must match these indexes.
''' CreateNewEditForm opens the sync edit form with this menu's CallBack, its display option and
''' ExecuteDeleteRecord, so deletes in that form go through this menu. RelatedActions builds a
''' security group around the sync action and adds the same action class under the label "Dropdown
''' Management".
''' </summary>
Public Class FrmWorkOrderExternalSystemSyncMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(CAIRS.FrmWorkOrderExternalSystemSyncMenu.Settings, e)
        InitializeComponent()

    End Sub

    Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
        Dim menuHelper As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.WorkOrderExternalSystemSync())
        menuHelper.BannerImage = My.Resources.Images.Work_Project_24
        menuHelper.Caption = "Work Order External System Sync"

        'Setup Image List
        Dim menuImages As New System.Windows.Forms.ImageList
        menuImages.TransparentColor = System.Drawing.Color.Transparent

        menuImages.Images.Add("add", My.Resources.Images.Work_Center_Add_16)
        menuImages.Images.Add("delete", My.Resources.Images.Work_Center_Delete_16)
        menuHelper.ImageList = menuImages

        'Assign images to actions
        menuHelper.ActionItems.InsertBegin.ImageIndex = 0
        menuHelper.ActionItems.Delete.ImageIndex = 1

        Return menuHelper
    End Function


    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmWorkOrderExternalSystemSyncMain(AddressOf CallBack, Me.DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim actionGroup As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.WorkOrderExternalSystemSync())
        actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.WorkOrderExternalSystemSync, "Dropdown Management")
        Return actionGroup
    End Function

End Class
