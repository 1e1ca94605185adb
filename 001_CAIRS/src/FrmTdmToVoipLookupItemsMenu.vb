''' <summary>
''' Supplies the menu list for TDM-to-VoIP conversion lookup tables. The shared Settings function
''' builds the helper with a caption, a banner image and an image list whose add, delete and select
''' entries all reuse one icon, and the constructor passes that helper to the base menu form.
''' CreateNewEditForm opens FrmTdmToVoipLookupItemsMain wired to this menu's callback, display
''' option and delete routine. RelatedActions wraps the same TdmToVoipLookupItems action in a
''' security group.
''' </summary>
Public Class FrmTdmToVoipLookupItemsMenu : Inherits CAIRSMenuListForm

#Region " Constructors "

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)

        MyBase.New(Settings, e)

    End Sub

    Shared Function Settings() As MenuListHelper
        Dim m_settings As New MenuListHelper(New Unique.CAIRS.Common.Actions.TdmToVoipLookupItems)

        m_settings.BannerImage = My.Resources.Images.Sync_ImportExternalData_16
        m_settings.Caption = "TDM to VoIP Conversion Lookup Tables"

        Dim imgList As New ImageList
        imgList.TransparentColor = Color.Transparent

        imgList.Images.Add("add", My.Resources.Images.Sync_ImportExternalData_16)
        imgList.Images.Add("delete", My.Resources.Images.Sync_ImportExternalData_16)
        imgList.Images.Add("select", My.Resources.Images.Sync_ImportExternalData_16)
        m_settings.ImageList = imgList

        Return m_settings

    End Function

#End Region

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmTdmToVoipLookupItemsMain(New FrmGenericEditMain.Callback(AddressOf CallBack), DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim sc As Unique.Utilities.Menu.IActionSecurityGroup
        sc = New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.TdmToVoipLookupItems)

        Return sc

    End Function

End Class
