' Sets up the CALTETIX Pickup Group menu list: MenuSettings gives the base constructor caption,
' banner and icons, CreateNewEditForm opens the edit form wired to this form's delegates, and
' RelatedActions wraps the same action type in a security group.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase
Imports Unique.CUtil
Imports Unique.CUtil.Controls

Public Class FrmCALTETIXPickupGroupMenu
	Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
		MyBase.New(MenuSettings, e)

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call below.

	End Sub


#Region "Implementation of shared items -- DO NOT CHANGE"
	Public Shared Function MenuSettings() As CAIRSMenuListForm.MenuListHelper
		Dim defaults = New CAIRSMenuListForm.MenuListHelper(New Actions.CALTETIXPickupGroup )

		defaults.BannerImage = My.Resources.Images.Devices_24
		defaults.Caption = "CALTETIX Pickup Group"

		Dim imageList = New ImageList()
		imageList.TransparentColor = Color.Transparent
		imageList.Images.Add("add", My.Resources.Images.Add16)
		imageList.Images.Add("delete", My.Resources.Images.delete_16)
		defaults.ImageList = imageList
		' Indexes follow the order of the Add calls above: 0 is the add icon, 1 the delete icon,
		' so reordering those calls swaps the icons.
		defaults.ActionItems.InsertBegin.ImageIndex = 0
		defaults.ActionItems.Delete.ImageIndex = 1

		Return defaults
	End Function

	Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
		Select Case columnName
			Case Else
				'Do nothing at the moment
		End Select
		' All column names fall through, so grouping just calls InitForm.
		InitForm()
	End Sub

	Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
		' Hands the edit form this form's callback and delete routine as delegates.
		Return New FrmCALTETIXPickupGroupMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
	End Function

	Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
		Dim securityGroup As Actions.ActionSecurityGroup
		securityGroup = New Actions.ActionSecurityGroup(New Actions.CALTETIXPickupGroup)
		Return securityGroup
	End Function

#End Region
End Class
