' Defines the menu list entry for TDM-to-VoIP conversion associations. Settings builds its
' caption, banner and image list, CreateNewEditForm opens the association edit window wired to
' this menu's callback and delete routine, and RelatedActions builds a security group for the same
' action type.
Imports Unique.CAIRS.Common

Public Class FrmTdmToVoipConversionAssociationsMenu
    Inherits CAIRSMenuListForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(), e)
    End Sub

    Public Shared Function Settings() As MenuListHelper
        Dim result As New MenuListHelper(New Unique.CAIRS.Common.Actions.TdmToVoipConversionAssociations)
        result.BannerImage = My.Resources.Images.Sync_ImportExternalData_16
        result.Caption = "TDM to VoIP Conversion Associations"
        Dim imgList As New ImageList
        imgList.TransparentColor = System.Drawing.Color.Transparent
        ' The same image is stored under the "add", "delete" and "select" keys.
        imgList.Images.Add("add", My.Resources.Images.Sync_ImportExternalData_16)
        imgList.Images.Add("delete", My.Resources.Images.Sync_ImportExternalData_16)
        imgList.Images.Add("select", My.Resources.Images.Sync_ImportExternalData_16)

        result.ImageList = imgList

        Return result
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The last constructor argument, singleSetSync, is passed as Nothing.
        Return New FrmTdmToVoipConversionAssociationsMain(AddressOf Me.CallBack, Me.DisplayOptionForForm, AddressOf Me.ExecuteDeleteRecord, Nothing)
    End Function

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim result As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.TdmToVoipConversionAssociations)

        Return result
    End Function
End Class
