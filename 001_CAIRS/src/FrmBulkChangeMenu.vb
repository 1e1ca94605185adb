' Menu list form for bulk change projects. Settings builds the banner, caption and a named image
' list, and the constructor passes them to the base menu form. New or opened records are edited in
' a FrmBulkChangeMain that is wired to the base class's callback and delete routine. Security
' actions come from the main form, so both forms share one action group.
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports UICommon
Imports Unique.Utilities
Imports System.Windows.Forms
Imports Unique.Utilities.Menu

Public Class FrmBulkChangeMenu
	Inherits CAIRSMenuListForm

	Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
		MyBase.New(Settings(), e)
   End Sub

	Public Shared Function Settings() As MenuListHelper
		Dim helper As New MenuListHelper(New Unique.CAIRS.Common.Actions.BulkChangeProject)
		helper.BannerImage = My.Resources.Images.Sync_ImportExternalData_24
		helper.Caption = "Bulk Change"
		Dim imgList As New ImageList
		imgList.TransparentColor = System.Drawing.Color.Transparent
		imgList.Images.Add("add", My.Resources.Images.Sync_ImportExternalData_16)
		imgList.Images.Add("delete", My.Resources.Images.Sync_ImportExternalData_16)
		imgList.Images.Add("select", My.Resources.Images.Sync_ImportExternalData_16)
		imgList.Images.Add("BuildingType", My.Resources.Images.Building_configuration_16)
		imgList.Images.Add("TerminalType", My.Resources.Images.Building_configuration_16)
		helper.ImageList = imgList
		Return helper
	End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
       ' The menu's display option is passed on, so the editor's ribbon is built with the same
       ' options.
       Return New FrmBulkChangeMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

	Public Shared Function RelatedActions() As IActionSecurityGroup
		Dim ags = FrmBulkChangeMain.RelatedActions

		Return ags
	End Function

End Class
