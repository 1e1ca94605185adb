' Lists TDM to VoIP translation tables and opens them for editing. Settings hands the base the
' action, banner, caption and image list. CreateNewEditForm builds the main edit window wired to
' this form's callback, display option and delete routine. RelatedActions wraps the same action in
' a security group.
Imports System.Drawing

Public Class FrmTdmtoVoipTranslationMenu
    Inherits CAIRSMenuListForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(), e)


    End Sub

    Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
        Dim helper As New CAIRSMenuListForm.MenuListHelper(DirectCast(New Unique.CAIRS.Common.Actions.TdmToVoipTranslation, Unique.CoreBase.ActionBase.IActionBasic))
        helper.BannerImage = My.Resources.Images.Sync_ImportExternalData_16
        helper.Caption = "TDM to VoIP Conversion Translation Tables"

        Dim imagelist As New ImageList
        imagelist.TransparentColor = Color.Transparent
        ' The "add", "delete" and "select" keys all map to the same bitmap.
        imagelist.Images.Add("add", My.Resources.Images.Sync_ImportExternalData_16)
        imagelist.Images.Add("delete", My.Resources.Images.Sync_ImportExternalData_16)
        imagelist.Images.Add("select", My.Resources.Images.Sync_ImportExternalData_16)
        helper.ImageList = imagelist

        Return helper
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' DisplayOptionForForm reaches GetSettings in the main form as the ribbon display option.
        Return New FrmTdmToVoipTranslationMain(New FrmGenericEditMain.Callback(AddressOf Me.CallBack), Me.DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    Overloads Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim securityGroup As _
        New Unique.CAIRS.Common.Actions.ActionSecurityGroup( _
            New Unique.CAIRS.Common.Actions.TdmToVoipTranslation)

        Return securityGroup
    End Function

End Class
