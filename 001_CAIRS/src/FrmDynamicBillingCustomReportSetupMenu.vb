' Builds the menu list form for custom dynamic billing report setup. Settings gives the base
' constructor a helper with a banner, a caption and a two-icon image list whose positions feed the
' insert and delete actions. CreateNewEditForm opens the edit form, passing this form's CallBack
' and ExecuteDeleteRecord as delegates. RelatedActions groups the file info, section and element
' action classes with the main report actions under "Related Actions".
Imports Unique.Utilities.Menu
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities
Public Class FrmDynamicBillingCustomReportSetupMenu

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        ' Settings is shared, so it can be evaluated before the instance exists and then passed to
        ' the base constructor.
        MyBase.New(Settings, e)
        InitializeComponent()
    End Sub

    Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper


        Dim helper As New CAIRSMenuListForm.MenuListHelper(New DynamicBillingCustomReportMain())
        helper.BannerImage = My.Resources.Images.Accounts_Configuration_24
        helper.Caption = "Custom Dynamic Billing Report Setup"


        Dim imageList As New ImageList()
        imageList.TransparentColor = Color.Transparent

        Const add As String = "add"
        Const delete As String = "delete"

        ' Insertion order sets the indices, "add" at 0 and "delete" at 1, and the ImageIndex
        ' assignments below depend on that order.
        imageList.Images.Add(add, My.Resources.Images.Add16)
        imageList.Images.Add(delete, My.Resources.Images.delete_16)
        helper.ImageList = imageList
        helper.ActionItems.InsertBegin.ImageIndex = 0
        helper.ActionItems.Delete.ImageIndex = 1
        Return helper
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The edit form receives this menu's callback and delete routine, so saves and deletes
        ' made there report back here.
        Return New FrmDynamicBillingCustomReportSetupMain(New FrmGenericEditMain.Callback(AddressOf CallBack), DisplayOptionForForm, New FrmGenericEditDetails.DeleteRecordDelegate(AddressOf ExecuteDeleteRecord))
    End Function
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        ' The main report action class is the group's root, and the three child classes share one
        ' "Related Actions" heading.
        Dim returnValue As New ActionSecurityGroup(New DynamicBillingCustomReportMain)
        returnValue.AddActionClass(New DynamicBillingCustomReportFileInfo(), "Related Actions")
        returnValue.AddActionClass(New DynamicBillingCustomReportSection(), "Related Actions")
        returnValue.AddActionClass(New DynamicBillingCustomReportElement(), "Related Actions")
        Return returnValue
    End Function
End Class
