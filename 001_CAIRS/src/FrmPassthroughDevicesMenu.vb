''' <summary>
''' Builds the passthrough-device menu list. Settings creates the helper with banner, caption and
''' icons, and the constructor passes it to the base form. CreateNewEditForm opens
''' FrmPassthroughDevicesMain with the CallBack method. RelatedActions and
''' PrimaryRecordSchemaForMetadata link the menu to the PassthroughDevice action and schema.
''' </summary>
Public Class FrmPassthroughDevicesMenu

  Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
    ' Settings runs here, so each new menu form gets its own fresh helper and image list.
    MyBase.New(Settings, e)

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call.

  End Sub

  '************************
  '*** Required Methods ***
  '************************

  Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
    Dim menuHelper As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.PassthroughDevice())
    menuHelper.BannerImage = My.Resources.Images.Router_Wireless_24
    menuHelper.Caption = "Passthrough Device"

    Dim images As System.Windows.Forms.ImageList
    images = New System.Windows.Forms.ImageList
    images.TransparentColor = System.Drawing.Color.Transparent
    images.Images.Add("add", My.Resources.Images.Add24)
    images.Images.Add("delete", My.Resources.Images.Delete_Standard)
    menuHelper.ImageList = images
    ' These indexes follow the order the images are added: "add" is 0 and "delete" is 1.
    ' Reordering the Add calls swaps which icon each action shows.
    menuHelper.ActionItems.InsertBegin.ImageIndex = 0
    menuHelper.ActionItems.Delete.ImageIndex = 1
    Return menuHelper
  End Function


  Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
		Return New FrmPassthroughDevicesMain(New FrmGenericEditMain.Callback(AddressOf CallBack))
  End Function

	Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
		Dim actionGroup As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.PassthroughDevice)
		actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.PassthroughDevice, "Passthrough Devices")
		Return actionGroup
	End Function

	Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata() As Unique.CAIRS.Common.Schema.IClsDatabaseSchema
    Get
      Return New Unique.CAIRS.Common.Schema.PassthroughDevice
    End Get
  End Property

End Class
