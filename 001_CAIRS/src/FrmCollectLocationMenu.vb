' Lists collect location records in a menu tree and opens an editor for them. MenuSettings gives
' the base constructor its caption, banner, icons and actions. CreateNewEditForm builds
' FrmCollectLocationMain, wired back to this form's callback and delete routine. RelatedActions
' declares the actions whose permissions go with collect locations. Preference management appears
' both as a custom action group and as a related action.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common
Imports System.Windows.Forms

Public Class FrmCollectLocationMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(FrmCollectLocationMenu.MenuSettings, e)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Shared Function MenuSettings() As CAIRSMenuListForm.MenuListHelper
        Dim returnVal As New CAIRSMenuListForm.MenuListHelper(New CollectLocation)
        returnVal.BannerImage = My.Resources.Images.Building_24
        returnVal.Caption = "Collect Location"
        Dim il As New ImageList
        il.TransparentColor = Drawing.Color.Transparent
        ' Images are indexed in the order they are added: add is 0, delete is 1 and preference is
        ' 2. The ImageIndex values below rely on this order, so reordering the adds changes which
        ' icons are shown.
        il.Images.Add("add", My.Resources.Images.Add16)
        il.Images.Add("delete", My.Resources.Images.delete_16)
        il.Images.Add("CollectLocationPreference", My.Resources.Images.ManageCommonSettings16)
        returnVal.ImageList = il
        returnVal.ActionItems.InsertBegin.ImageIndex = 0 '"add"
        returnVal.ActionItems.Delete.ImageIndex = 1 '"delete"
        ' The trailing 2 picks the preference icon from the image list above; the action also
        ' carries its own caption and banner image.
        returnVal.ActionItems.CustomActionGroups.Add(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(New CAIRS.ControlUtilities.Generic.UniqueActionSet(New CollectLocationPreference, Nothing) With {.CustomCaption = "Manage Collect Location Preference", .ImageForBanner = My.Resources.Images.ManageCommonSettings24}, 2))
        Return returnVal
    End Function

    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        ' Every column name reaches the empty Case Else, so a grouping request only reloads the
        ' form through InitForm.
        Select Case columnName
            Case Else


        End Select
        Me.InitForm()
    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' DisplayOptionForForm ends up in GetSettings of the main form, where it shapes the
        ' toolbar helper.
        Return New FrmCollectLocationMain(New FrmGenericEditMain.Callback(AddressOf Me.CallBack), DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim NCS As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New CollectLocation)

        NCS.AddActionClass(New CollectLocationPreference, "Dropdown Management")
        Return NCS
    End Function

End Class
