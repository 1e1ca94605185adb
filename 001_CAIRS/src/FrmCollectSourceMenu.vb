' Shows collection-source records as a menu tree, configured by the shared MenuSettings helper
' that the constructor passes to the base class. Opening a record goes through CreateNewEditForm,
' which connects this form's CallBack and ExecuteDeleteRecord to a new FrmCollectSourceMain.
' RelatedActions reports the CollectSource action and its preference action for security setup.
Imports Unique.CAIRS.Common

Public Class FrmCollectSourceMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(MenuSettings, e)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Shared Function MenuSettings() As CAIRSMenuListForm.MenuListHelper
        Dim listHelper As New CAIRSMenuListForm.MenuListHelper(New Actions.CollectSource)
        listHelper.BannerImage = My.Resources.Images.Active_Calls_24
        listHelper.Caption = "Collection Source"

        'Setup Image List
        Dim menuImageList As New System.Windows.Forms.ImageList
        menuImageList.TransparentColor = Drawing.Color.Transparent
        ' Images are added in order, so "add" is index 0 and "delete" is index 1, matching the
        ' ImageIndex values set below. Reordering these lines would swap the icons.
        menuImageList.Images.Add("add", My.Resources.Images.Add16)
        menuImageList.Images.Add("delete", My.Resources.Images.delete_16)
        listHelper.ImageList = menuImageList
        listHelper.ActionItems.InsertBegin.ImageIndex = 0
        listHelper.ActionItems.Delete.ImageIndex = 1

        'Setup Custom ActionGroups (Tabs)  
        Dim customActionSet As New ControlUtilities.Generic.UniqueActionSet(
            New Actions.CollectSourcePreference, Nothing)
        customActionSet.CustomCaption = "Manage Collect Source Preference"
        customActionSet.ImageForBanner = My.Resources.Images.ManageCommonSettings24
        ' Adds a tab for CollectSourcePreference records, using the caption and banner image set
        ' just above.
        listHelper.ActionItems.CustomActionGroups.Add(
            New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(customActionSet, 2))

        Return listHelper
    End Function

    ''' <summary>
    ''' The column name is not used; the method only calls InitForm to rebuild the form.
    ''' </summary>
    Protected Overrides Sub DoViewGrouping(columnName As String)
        Dim caption As String = columnName
        InitForm()
    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmCollectSourceMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    Public Overloads Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim securityGroup As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Actions.CollectSource)
        ' The preference action is registered under the "Dropdown Management" label, next to the
        ' base CollectSource action passed to the constructor.
        securityGroup.AddActionClass(New Actions.CollectSourcePreference, "Dropdown Management")

        Return securityGroup
    End Function

End Class
