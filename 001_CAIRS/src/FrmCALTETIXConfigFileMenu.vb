Imports Unique.CAIRS.Common.Actions

Public Class FrmCALTETIXConfigFileMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.new(MenuSettings(), e)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Shared so the constructor can pass it to MyBase.New before the instance exists.
    ''' </summary>
    Public Shared Function MenuSettings() As CAIRSMenuListForm.MenuListHelper
        Dim menuSettingsHelper As New CAIRSMenuListForm.MenuListHelper(New CALTETIXConfigFile)

        With menuSettingsHelper
            .BannerImage = My.Resources.Images.Attach_File_24
            .Caption = "CALTETIX Config File"


            ' Set the toolbar to use the correct image groupings
            Dim images As New ImageList
            images.TransparentColor = Color.Transparent
            ' Add the standard images
            images.Images.Add("add", My.Resources.Images.Add16)
            images.Images.Add("delete", My.Resources.Images.delete_16)
            ' Add custom images for this form
            images.Images.Add("BuildingType", My.Resources.Images.ManageSwitchSettings16)

            ' Apply the image list to the menu list helper\toolbar
            .ImageList = images

            ' Apply the correct image\key to the toolbar
            .ActionItems.InsertBegin.ImageIndex = 0
            .ActionItems.Delete.ImageIndex = 1

            Dim actionGroup As New CAIRS.ControlUtilities.Generic.UniqueActionSet(New CALTETIXSwitchLineParameter, "Manage Default Line Parameters")
            actionGroup.CustomCaption = "Manage Default Line Parameters"
            actionGroup.ImageForBanner = My.Resources.Images.System_Settings_24
            .ActionItems.CustomActionGroups.Add(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(actionGroup, 2))


        End With

        Return menuSettingsHelper
    End Function

    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        Dim column = columnName
        InitForm()
    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' Deletes made from the edit form are routed back through this menu's ExecuteDeleteRecord.
        Return New FrmCALTETIXConfigFileMain(AddressOf CallBack, Me.DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    Public Overloads Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim actionSecurityGroup As New ActionSecurityGroup(New CALTETIXConfigFile)

        ' The line parameter actions are grouped under the config file's security group.
        actionSecurityGroup.AddActionClass(New CALTETIXSwitchLineParameter, "CALTETIX 3C")

        Return actionSecurityGroup
    End Function
End Class
