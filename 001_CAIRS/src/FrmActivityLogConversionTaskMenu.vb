' Provides the menu tree form for user activity log conversion tasks. The constructor hands the
' base class the list settings from Settings, which tie the list to a
' UserActivityLogConversionTask record and set the banner, caption and add/delete icons.
' CreateNewEditForm opens FrmActivityLogConversionTaskMain, wired back to this form's CallBack and
' ExecuteDeleteRecord. RelatedActions groups the task and task-detail actions for security.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities.Menu
Imports Unique.CoreBase

Public Class FrmActivityLogConversionTaskMenu
	Inherits CAIRSMenuTreeForm
	
	Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
		MyBase.New(Settings, e)
		
		InitializeComponent()
		
	End Sub
	
	Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
		
		Dim ap As New UserActivityLogConversionTask
		Dim menuSettings As New CAIRSMenuListForm.MenuListHelper(ap)
		menuSettings.BannerImage = My.Resources.Images.Activity_Logging_16
		menuSettings.Caption = "User Activity Log Conversion Task"
		
		Dim imageList As New ImageList
		imageList.TransparentColor = Color.Transparent
		imageList.Images.Add("add", My.Resources.Images.Add16)
		imageList.Images.Add("delete", My.Resources.Images.delete_16)
		
		menuSettings.ImageList = imageList
		' The indexes follow the order of the Images.Add calls above: 0 is "add" and 1 is
		' "delete". Adding an image earlier in the list would shift both.
		menuSettings.ActionItems.InsertBegin.ImageIndex = 0 'Add
		menuSettings.ActionItems.Delete.ImageIndex = 1 'Delete
		
		
		Return menuSettings
		
		
	End Function
	
	Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
		' The delete delegate points at this menu's ExecuteDeleteRecord, so deletions made from
		' the edit form run through the menu.
		Return New FrmActivityLogConversionTaskMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
		
	End Function
	
	
	Public Shared Function RelatedActions() As IActionSecurityGroup
		
		Dim result As New ActionSecurityGroup(New UserActivityLogConversionTask)
		' The detail actions are filed under the "Standard Actions" label inside the task's
		' security group.
		result.AddActionClass(New UserActivityLogConversionTaskDetail, "Standard Actions")
		Return result
		
	End Function
	
End Class
