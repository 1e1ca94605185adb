''' <summary>
''' Menu list window for TDM-to-VoIP conversion projects. The shared Settings supplies the caption,
''' banner and image list to the base constructor, and CreateNewEditForm opens the project edit form
''' wired to this list's callback and delete routine.
''' </summary>
Public Class FrmTdmToVoipProjectMenu : Inherits CAIRSMenuListForm


  Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
    MyBase.New(Settings(), e)
  End Sub

  Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper

    Dim szSettings As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.TdmToVoipProject)
    szSettings.BannerImage = My.Resources.Images.Sync_ImportExternalData_16

    szSettings.Caption = "TDM to VoIP Conversion Projects"
    Dim myImageList As New ImageList
    myImageList.TransparentColor = Color.Transparent
    ' The add, delete and select keys all map to the same image.
    myImageList.Images.Add("add", My.Resources.Images.Sync_ImportExternalData_16)
    myImageList.Images.Add("delete", My.Resources.Images.Sync_ImportExternalData_16)
    myImageList.Images.Add("select", My.Resources.Images.Sync_ImportExternalData_16)
    szSettings.ImageList = myImageList

    Return szSettings
  End Function

  Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
    Return New FrmTdmToVoipProjectMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
  End Function

  ''' <summary>
  ''' Groups the security actions for TDM-to-VoIP projects.
  ''' </summary>
  Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
    Return New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.TdmToVoipProject)
  End Function
End Class
